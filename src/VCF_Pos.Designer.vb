<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VCF_Pos
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Name = "VCF_Pos"
        Me.Text = "VCF_Pos"
    End Sub
End Class
