<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Clean_Cons
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Input_File As System.Windows.Forms.Button
    Public WithEvents File_VCF As System.Windows.Forms.Label
    Friend WithEvents Count As System.Windows.Forms.Label
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Public WithEvents File_SNP As System.Windows.Forms.Label
    Public WithEvents Output_File As System.Windows.Forms.Button
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Run_Procs = New System.Windows.Forms.Button()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.File_VCF = New System.Windows.Forms.Label()
        Me.Count = New System.Windows.Forms.Label()
        Me.Output_File = New System.Windows.Forms.Button()
        Me.File_SNP = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Run_Procs
        '
        Me.Run_Procs.AutoSize = True
        Me.Run_Procs.BackColor = System.Drawing.SystemColors.Control
        Me.Run_Procs.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_Procs.Enabled = False
        Me.Run_Procs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_Procs.Location = New System.Drawing.Point(78, 137)
        Me.Run_Procs.Name = "Run_Procs"
        Me.Run_Procs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_Procs.Size = New System.Drawing.Size(174, 25)
        Me.Run_Procs.TabIndex = 3
        Me.Run_Procs.Text = "Run !"
        Me.ToolTip1.SetToolTip(Me.Run_Procs, "Run exploration procedure")
        Me.Run_Procs.UseVisualStyleBackColor = True
        '
        'Input_File
        '
        Me.Input_File.AutoSize = True
        Me.Input_File.BackColor = System.Drawing.SystemColors.Control
        Me.Input_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Input_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Input_File.Location = New System.Drawing.Point(3, 0)
        Me.Input_File.Name = "Input_File"
        Me.Input_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Input_File.Size = New System.Drawing.Size(121, 25)
        Me.Input_File.TabIndex = 0
        Me.Input_File.Text = "SNP-TELLAVEL input file"
        Me.Input_File.UseVisualStyleBackColor = True
        '
        'File_VCF
        '
        Me.File_VCF.AutoSize = True
        Me.File_VCF.BackColor = System.Drawing.SystemColors.Control
        Me.File_VCF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.File_VCF.Cursor = System.Windows.Forms.Cursors.Default
        Me.File_VCF.ForeColor = System.Drawing.Color.Blue
        Me.File_VCF.Location = New System.Drawing.Point(4, 33)
        Me.File_VCF.Name = "File_VCF"
        Me.File_VCF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.File_VCF.Size = New System.Drawing.Size(115, 14)
        Me.File_VCF.TabIndex = 1
        Me.File_VCF.Text = "No selected file..."
        Me.File_VCF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Count
        '
        Me.Count.ForeColor = System.Drawing.Color.Blue
        Me.Count.Location = New System.Drawing.Point(9, 165)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(334, 96)
        Me.Count.TabIndex = 2
        Me.Count.Text = "Waiting..."
        Me.Count.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Output_File
        '
        Me.Output_File.AutoSize = True
        Me.Output_File.BackColor = System.Drawing.SystemColors.Control
        Me.Output_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Output_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Output_File.Location = New System.Drawing.Point(3, 66)
        Me.Output_File.Name = "Output_File"
        Me.Output_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Output_File.Size = New System.Drawing.Size(172, 25)
        Me.Output_File.TabIndex = 0
        Me.Output_File.Text = "Save cleaned VCF file as..."
        Me.Output_File.UseVisualStyleBackColor = True
        '
        'File_SNP
        '
        Me.File_SNP.AutoSize = True
        Me.File_SNP.BackColor = System.Drawing.SystemColors.Control
        Me.File_SNP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.File_SNP.Cursor = System.Windows.Forms.Cursors.Default
        Me.File_SNP.ForeColor = System.Drawing.Color.Blue
        Me.File_SNP.Location = New System.Drawing.Point(4, 102)
        Me.File_SNP.Name = "File_SNP"
        Me.File_SNP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.File_SNP.Size = New System.Drawing.Size(115, 14)
        Me.File_SNP.TabIndex = 1
        Me.File_SNP.Text = "No selected file..."
        Me.File_SNP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Clean_Cons
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(349, 267)
        Me.Controls.Add(Me.Run_Procs)
        Me.Controls.Add(Me.Count)
        Me.Controls.Add(Me.Output_File)
        Me.Controls.Add(Me.Input_File)
        Me.Controls.Add(Me.File_SNP)
        Me.Controls.Add(Me.File_VCF)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(290, 123)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Clean_Cons"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Clean VCF consensus file corrupted"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
