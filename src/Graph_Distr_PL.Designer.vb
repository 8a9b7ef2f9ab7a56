<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Graph_Distr_PL
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Name = "Graph_Distr_PL"
        Me.Text = "Graph_Distr_PL"
    End Sub
End Class
