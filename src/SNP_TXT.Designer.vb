<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_TXT
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.File_VCF = New System.Windows.Forms.Label()
        Me.Select_Ind = New System.Windows.Forms.Button()
        Me.Ind_Sel = New System.Windows.Forms.Label()
        Me.Output_File = New System.Windows.Forms.Button()
        Me.File_TXT = New System.Windows.Forms.Label()
        Me.Run_Procs = New System.Windows.Forms.Button()
        Me.Count = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.Input_File.Location = New System.Drawing.Point(12, 12)
        Me.Input_File.Size = New System.Drawing.Size(120, 24)
        Me.Input_File.Text = "VCF file"
        Me.File_VCF.Location = New System.Drawing.Point(140, 16)
        Me.File_VCF.Size = New System.Drawing.Size(340, 20)
        Me.File_VCF.Text = "No selected file..."
        Me.Select_Ind.Enabled = False
        Me.Select_Ind.Location = New System.Drawing.Point(12, 44)
        Me.Select_Ind.Size = New System.Drawing.Size(120, 24)
        Me.Select_Ind.Text = "Select accessions"
        Me.Ind_Sel.Location = New System.Drawing.Point(140, 48)
        Me.Ind_Sel.Size = New System.Drawing.Size(340, 20)
        Me.Output_File.Enabled = False
        Me.Output_File.Location = New System.Drawing.Point(12, 76)
        Me.Output_File.Size = New System.Drawing.Size(120, 24)
        Me.Output_File.Text = "Output file"
        Me.File_TXT.Location = New System.Drawing.Point(140, 80)
        Me.File_TXT.Size = New System.Drawing.Size(340, 20)
        Me.File_TXT.Text = "No selected file..."
        Me.Run_Procs.Enabled = False
        Me.Run_Procs.Location = New System.Drawing.Point(12, 108)
        Me.Run_Procs.Size = New System.Drawing.Size(120, 24)
        Me.Run_Procs.Text = "Run"
        Me.Count.Location = New System.Drawing.Point(140, 112)
        Me.Count.Size = New System.Drawing.Size(340, 36)
        Me.ClientSize = New System.Drawing.Size(492, 156)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Input_File, Me.File_VCF, Me.Select_Ind, Me.Ind_Sel, Me.Output_File, Me.File_TXT, Me.Run_Procs, Me.Count})
        Me.Name = "SNP_TXT"
        Me.Text = "Export SNP to TXT"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Input_File As System.Windows.Forms.Button
    Friend WithEvents File_VCF As System.Windows.Forms.Label
    Friend WithEvents Select_Ind As System.Windows.Forms.Button
    Friend WithEvents Ind_Sel As System.Windows.Forms.Label
    Friend WithEvents Output_File As System.Windows.Forms.Button
    Friend WithEvents File_TXT As System.Windows.Forms.Label
    Friend WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Count As System.Windows.Forms.Label
End Class
