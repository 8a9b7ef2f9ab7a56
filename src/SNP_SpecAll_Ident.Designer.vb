<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_SpecAll_Ident
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Name = "SNP_SpecAll_Ident"
        Me.Text = "SNP_SpecAll_Ident"
    End Sub
End Class
