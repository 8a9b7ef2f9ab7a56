<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class plc_Merge
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    ' Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    ' Ne la modifiez pas à l'aide de l'éditeur de code.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Input_File_1 As System.Windows.Forms.Button
    Public WithEvents FichVCF_1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Run_Procs = New System.Windows.Forms.Button
        Me.Input_File_1 = New System.Windows.Forms.Button
        Me.FichVCF_1 = New System.Windows.Forms.Label
        Me.Count = New System.Windows.Forms.Label
        Me.GB_CommonOpt = New System.Windows.Forms.GroupBox
        Me.FichVCF = New System.Windows.Forms.Button
        Me.FichVCFname = New System.Windows.Forms.Label
        Me.Input_File_2 = New System.Windows.Forms.Button
        Me.FichVCF_2 = New System.Windows.Forms.Label
        Me.GB_CommonOpt.SuspendLayout()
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
        Me.Run_Procs.Location = New System.Drawing.Point(103, 75)
        Me.Run_Procs.Name = "Run_Procs"
        Me.Run_Procs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_Procs.Size = New System.Drawing.Size(174, 25)
        Me.Run_Procs.TabIndex = 3
        Me.Run_Procs.Text = "Run merge procedure"
        Me.ToolTip1.SetToolTip(Me.Run_Procs, "Run merge procedure")
        Me.Run_Procs.UseVisualStyleBackColor = True
        '
        'Input_File_1
        '
        Me.Input_File_1.AutoSize = True
        Me.Input_File_1.BackColor = System.Drawing.SystemColors.Control
        Me.Input_File_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Input_File_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Input_File_1.Location = New System.Drawing.Point(3, 0)
        Me.Input_File_1.Name = "Input_File_1"
        Me.Input_File_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Input_File_1.Size = New System.Drawing.Size(118, 25)
        Me.Input_File_1.TabIndex = 0
        Me.Input_File_1.Tag = "1"
        Me.Input_File_1.Text = "Input 'plc' file #1"
        Me.Input_File_1.UseVisualStyleBackColor = True
        '
        'FichVCF_1
        '
        Me.FichVCF_1.AutoSize = True
        Me.FichVCF_1.BackColor = System.Drawing.SystemColors.Control
        Me.FichVCF_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichVCF_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichVCF_1.ForeColor = System.Drawing.Color.Blue
        Me.FichVCF_1.Location = New System.Drawing.Point(120, 6)
        Me.FichVCF_1.Name = "FichVCF_1"
        Me.FichVCF_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCF_1.Size = New System.Drawing.Size(115, 14)
        Me.FichVCF_1.TabIndex = 1
        Me.FichVCF_1.Text = "No selected file..."
        Me.FichVCF_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Count
        '
        Me.Count.ForeColor = System.Drawing.Color.Red
        Me.Count.Location = New System.Drawing.Point(20, 110)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(371, 73)
        Me.Count.TabIndex = 2
        Me.Count.Text = "Waiting..."
        '
        'GB_CommonOpt
        '
        Me.GB_CommonOpt.Controls.Add(Me.FichVCF)
        Me.GB_CommonOpt.Controls.Add(Me.FichVCFname)
        Me.GB_CommonOpt.Controls.Add(Me.Run_Procs)
        Me.GB_CommonOpt.Controls.Add(Me.Count)
        Me.GB_CommonOpt.Enabled = False
        Me.GB_CommonOpt.Location = New System.Drawing.Point(3, 64)
        Me.GB_CommonOpt.Name = "GB_CommonOpt"
        Me.GB_CommonOpt.Size = New System.Drawing.Size(404, 196)
        Me.GB_CommonOpt.TabIndex = 1
        Me.GB_CommonOpt.TabStop = False
        Me.GB_CommonOpt.Text = "Merge file Options"
        '
        'FichVCF
        '
        Me.FichVCF.AutoSize = True
        Me.FichVCF.BackColor = System.Drawing.SystemColors.Control
        Me.FichVCF.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichVCF.Enabled = False
        Me.FichVCF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichVCF.Location = New System.Drawing.Point(12, 23)
        Me.FichVCF.Name = "FichVCF"
        Me.FichVCF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCF.Size = New System.Drawing.Size(174, 25)
        Me.FichVCF.TabIndex = 12
        Me.FichVCF.Text = "Save merged 'plc' file as..."
        Me.FichVCF.UseVisualStyleBackColor = True
        '
        'FichVCFname
        '
        Me.FichVCFname.AutoSize = True
        Me.FichVCFname.BackColor = System.Drawing.SystemColors.Control
        Me.FichVCFname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichVCFname.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichVCFname.ForeColor = System.Drawing.Color.Blue
        Me.FichVCFname.Location = New System.Drawing.Point(12, 54)
        Me.FichVCFname.Name = "FichVCFname"
        Me.FichVCFname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCFname.Size = New System.Drawing.Size(115, 14)
        Me.FichVCFname.TabIndex = 13
        Me.FichVCFname.Text = "No selected file..."
        Me.FichVCFname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Input_File_2
        '
        Me.Input_File_2.AutoSize = True
        Me.Input_File_2.BackColor = System.Drawing.SystemColors.Control
        Me.Input_File_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Input_File_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Input_File_2.Location = New System.Drawing.Point(3, 31)
        Me.Input_File_2.Name = "Input_File_2"
        Me.Input_File_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Input_File_2.Size = New System.Drawing.Size(118, 25)
        Me.Input_File_2.TabIndex = 2
        Me.Input_File_2.Tag = "2"
        Me.Input_File_2.Text = "Input 'plc' file #2"
        Me.Input_File_2.UseVisualStyleBackColor = True
        '
        'FichVCF_2
        '
        Me.FichVCF_2.AutoSize = True
        Me.FichVCF_2.BackColor = System.Drawing.SystemColors.Control
        Me.FichVCF_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichVCF_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichVCF_2.ForeColor = System.Drawing.Color.Blue
        Me.FichVCF_2.Location = New System.Drawing.Point(120, 37)
        Me.FichVCF_2.Name = "FichVCF_2"
        Me.FichVCF_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCF_2.Size = New System.Drawing.Size(115, 14)
        Me.FichVCF_2.TabIndex = 3
        Me.FichVCF_2.Text = "No selected file..."
        Me.FichVCF_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'plc_Merge
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(432, 268)
        Me.Controls.Add(Me.Input_File_2)
        Me.Controls.Add(Me.FichVCF_2)
        Me.Controls.Add(Me.GB_CommonOpt)
        Me.Controls.Add(Me.Input_File_1)
        Me.Controls.Add(Me.FichVCF_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(290, 123)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "plc_Merge"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Merge 2 'plc' files"
        Me.GB_CommonOpt.ResumeLayout(False)
        Me.GB_CommonOpt.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents GB_CommonOpt As System.Windows.Forms.GroupBox
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Public WithEvents Input_File_2 As System.Windows.Forms.Button
    Public WithEvents FichVCF_2 As System.Windows.Forms.Label
    Public WithEvents FichVCF As System.Windows.Forms.Button
    Public WithEvents FichVCFname As System.Windows.Forms.Label
End Class
