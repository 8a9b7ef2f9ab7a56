<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VCF_Pos
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.File_VCF = New System.Windows.Forms.Label()
        Me.Output_File = New System.Windows.Forms.Button()
        Me.File_Pos = New System.Windows.Forms.Label()
        Me.Run_Procs = New System.Windows.Forms.Button()
        Me.Count = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.Input_File.Location = New System.Drawing.Point(12, 12)
        Me.Input_File.Size = New System.Drawing.Size(120, 24)
        Me.Input_File.Text = "VCF file"
        Me.File_VCF.Location = New System.Drawing.Point(140, 16)
        Me.File_VCF.Size = New System.Drawing.Size(340, 20)
        Me.File_VCF.Text = "No selected file..."
        Me.Output_File.Enabled = False
        Me.Output_File.Location = New System.Drawing.Point(12, 44)
        Me.Output_File.Size = New System.Drawing.Size(120, 24)
        Me.Output_File.Text = "Output file"
        Me.File_Pos.Location = New System.Drawing.Point(140, 48)
        Me.File_Pos.Size = New System.Drawing.Size(340, 20)
        Me.File_Pos.Text = "No selected file..."
        Me.Run_Procs.Enabled = False
        Me.Run_Procs.Location = New System.Drawing.Point(12, 76)
        Me.Run_Procs.Size = New System.Drawing.Size(120, 24)
        Me.Run_Procs.Text = "Run"
        Me.Count.Location = New System.Drawing.Point(140, 80)
        Me.Count.Size = New System.Drawing.Size(340, 36)
        Me.ClientSize = New System.Drawing.Size(492, 124)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Input_File, Me.File_VCF, Me.Output_File, Me.File_Pos, Me.Run_Procs, Me.Count})
        Me.Name = "VCF_Pos"
        Me.Text = "Extract positions and bases from VCF"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Input_File As System.Windows.Forms.Button
    Friend WithEvents File_VCF As System.Windows.Forms.Label
    Friend WithEvents Output_File As System.Windows.Forms.Button
    Friend WithEvents File_Pos As System.Windows.Forms.Label
    Friend WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Count As System.Windows.Forms.Label
End Class
