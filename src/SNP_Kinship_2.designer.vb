<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_Kinship_2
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
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Sel_Acc_To_Explain = New System.Windows.Forms.Button()
        Me.Acc_EX = New System.Windows.Forms.Label()
        Me.Run_Procs = New System.Windows.Forms.Button()
        Me.Info_Stats = New System.Windows.Forms.Button()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.File_VCF = New System.Windows.Forms.Label()
        Me.Count = New System.Windows.Forms.Label()
        Me.Sel_ACC = New System.Windows.Forms.GroupBox()
        Me.Sel_Acc_Parent = New System.Windows.Forms.Button()
        Me.Acc_Parent = New System.Windows.Forms.Label()
        Me.GB_Run = New System.Windows.Forms.GroupBox()
        Me.OUTFile = New System.Windows.Forms.CheckBox()
        Me.OUTDir = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RSC_Min = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.N_SC = New System.Windows.Forms.ComboBox()
        Me.Output_File = New System.Windows.Forms.Button()
        Me.Out_File = New System.Windows.Forms.Label()
        Me.Output_Dir = New System.Windows.Forms.Button()
        Me.Out_Dir = New System.Windows.Forms.Label()
        Me.Identif = New System.Windows.Forms.GroupBox()
        Me.FichIdent = New System.Windows.Forms.Label()
        Me.FichID = New System.Windows.Forms.Button()
        Me.Existing_ID = New System.Windows.Forms.RadioButton()
        Me.New_ID = New System.Windows.Forms.RadioButton()
        Me.Sel_ACC.SuspendLayout()
        Me.GB_Run.SuspendLayout()
        Me.Identif.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Sel_Acc_To_Explain
        '
        Me.Sel_Acc_To_Explain.BackColor = System.Drawing.SystemColors.Control
        Me.Sel_Acc_To_Explain.Cursor = System.Windows.Forms.Cursors.Default
        Me.Sel_Acc_To_Explain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Sel_Acc_To_Explain.Location = New System.Drawing.Point(12, 15)
        Me.Sel_Acc_To_Explain.Name = "Sel_Acc_To_Explain"
        Me.Sel_Acc_To_Explain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sel_Acc_To_Explain.Size = New System.Drawing.Size(153, 42)
        Me.Sel_Acc_To_Explain.TabIndex = 0
        Me.Sel_Acc_To_Explain.Text = "Select accessions to explain"
        Me.ToolTip1.SetToolTip(Me.Sel_Acc_To_Explain, "Open unit selection window")
        Me.Sel_Acc_To_Explain.UseVisualStyleBackColor = True
        '
        'Acc_EX
        '
        Me.Acc_EX.AutoSize = True
        Me.Acc_EX.BackColor = System.Drawing.SystemColors.Control
        Me.Acc_EX.Cursor = System.Windows.Forms.Cursors.Default
        Me.Acc_EX.ForeColor = System.Drawing.Color.Red
        Me.Acc_EX.Location = New System.Drawing.Point(77, 60)
        Me.Acc_EX.Name = "Acc_EX"
        Me.Acc_EX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Acc_EX.Size = New System.Drawing.Size(35, 12)
        Me.Acc_EX.TabIndex = 1
        Me.Acc_EX.Text = "??/??"
        Me.ToolTip1.SetToolTip(Me.Acc_EX, "Selected  / total units")
        '
        'Run_Procs
        '
        Me.Run_Procs.AutoSize = True
        Me.Run_Procs.BackColor = System.Drawing.SystemColors.Control
        Me.Run_Procs.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_Procs.Enabled = False
        Me.Run_Procs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_Procs.Location = New System.Drawing.Point(40, 233)
        Me.Run_Procs.Name = "Run_Procs"
        Me.Run_Procs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_Procs.Size = New System.Drawing.Size(174, 25)
        Me.Run_Procs.TabIndex = 3
        Me.Run_Procs.Text = "Run !"
        Me.ToolTip1.SetToolTip(Me.Run_Procs, "Run exploration procedure")
        Me.Run_Procs.UseVisualStyleBackColor = True
        '
        'Info_Stats
        '
        Me.Info_Stats.Image = My.Resources.Images_24x24.Info_New
        Me.Info_Stats.Location = New System.Drawing.Point(118, 0)
        Me.Info_Stats.Name = "Info_Stats"
        Me.Info_Stats.Size = New System.Drawing.Size(30, 30)
        Me.Info_Stats.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.Info_Stats, "View info on input data file")
        Me.Info_Stats.UseVisualStyleBackColor = True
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
        Me.Input_File.Size = New System.Drawing.Size(105, 25)
        Me.Input_File.TabIndex = 0
        Me.Input_File.Text = "Input TELLAVEL file"
        Me.Input_File.UseVisualStyleBackColor = True
        '
        'File_VCF
        '
        Me.File_VCF.AutoSize = True
        Me.File_VCF.BackColor = System.Drawing.SystemColors.Control
        Me.File_VCF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.File_VCF.Cursor = System.Windows.Forms.Cursors.Default
        Me.File_VCF.ForeColor = System.Drawing.Color.Blue
        Me.File_VCF.Location = New System.Drawing.Point(154, 6)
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
        Me.Count.Location = New System.Drawing.Point(10, 263)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(245, 55)
        Me.Count.TabIndex = 2
        Me.Count.Text = "Waiting..."
        Me.Count.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Sel_ACC
        '
        Me.Sel_ACC.Controls.Add(Me.Sel_Acc_Parent)
        Me.Sel_ACC.Controls.Add(Me.Sel_Acc_To_Explain)
        Me.Sel_ACC.Controls.Add(Me.Acc_Parent)
        Me.Sel_ACC.Controls.Add(Me.Acc_EX)
        Me.Sel_ACC.Enabled = False
        Me.Sel_ACC.Location = New System.Drawing.Point(6, 31)
        Me.Sel_ACC.Name = "Sel_ACC"
        Me.Sel_ACC.Size = New System.Drawing.Size(389, 85)
        Me.Sel_ACC.TabIndex = 9
        Me.Sel_ACC.TabStop = False
        Me.Sel_ACC.Text = "Accessions selection"
        '
        'Sel_Acc_Parent
        '
        Me.Sel_Acc_Parent.BackColor = System.Drawing.SystemColors.Control
        Me.Sel_Acc_Parent.Cursor = System.Windows.Forms.Cursors.Default
        Me.Sel_Acc_Parent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Sel_Acc_Parent.Location = New System.Drawing.Point(198, 17)
        Me.Sel_Acc_Parent.Name = "Sel_Acc_Parent"
        Me.Sel_Acc_Parent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sel_Acc_Parent.Size = New System.Drawing.Size(153, 40)
        Me.Sel_Acc_Parent.TabIndex = 0
        Me.Sel_Acc_Parent.Text = "Select parent accessions"
        Me.Sel_Acc_Parent.UseVisualStyleBackColor = True
        '
        'Acc_Parent
        '
        Me.Acc_Parent.AutoSize = True
        Me.Acc_Parent.BackColor = System.Drawing.SystemColors.Control
        Me.Acc_Parent.Cursor = System.Windows.Forms.Cursors.Default
        Me.Acc_Parent.ForeColor = System.Drawing.Color.Red
        Me.Acc_Parent.Location = New System.Drawing.Point(253, 60)
        Me.Acc_Parent.Name = "Acc_Parent"
        Me.Acc_Parent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Acc_Parent.Size = New System.Drawing.Size(35, 12)
        Me.Acc_Parent.TabIndex = 1
        Me.Acc_Parent.Text = "??/??"
        '
        'GB_Run
        '
        Me.GB_Run.Controls.Add(Me.OUTFile)
        Me.GB_Run.Controls.Add(Me.OUTDir)
        Me.GB_Run.Controls.Add(Me.Label2)
        Me.GB_Run.Controls.Add(Me.RSC_Min)
        Me.GB_Run.Controls.Add(Me.Label1)
        Me.GB_Run.Controls.Add(Me.N_SC)
        Me.GB_Run.Controls.Add(Me.Run_Procs)
        Me.GB_Run.Controls.Add(Me.Count)
        Me.GB_Run.Controls.Add(Me.Output_File)
        Me.GB_Run.Controls.Add(Me.Out_File)
        Me.GB_Run.Controls.Add(Me.Output_Dir)
        Me.GB_Run.Controls.Add(Me.Out_Dir)
        Me.GB_Run.Enabled = False
        Me.GB_Run.Location = New System.Drawing.Point(6, 218)
        Me.GB_Run.Name = "GB_Run"
        Me.GB_Run.Size = New System.Drawing.Size(437, 325)
        Me.GB_Run.TabIndex = 4
        Me.GB_Run.TabStop = False
        Me.GB_Run.Text = "Output files options"
        '
        'OUTFile
        '
        Me.OUTFile.AutoSize = True
        Me.OUTFile.Checked = True
        Me.OUTFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OUTFile.Location = New System.Drawing.Point(216, 140)
        Me.OUTFile.Name = "OUTFile"
        Me.OUTFile.Size = New System.Drawing.Size(15, 14)
        Me.OUTFile.TabIndex = 8
        Me.OUTFile.UseVisualStyleBackColor = True
        '
        'OUTDir
        '
        Me.OUTDir.AutoSize = True
        Me.OUTDir.Location = New System.Drawing.Point(216, 38)
        Me.OUTDir.Name = "OUTDir"
        Me.OUTDir.Size = New System.Drawing.Size(15, 14)
        Me.OUTDir.TabIndex = 8
        Me.OUTDir.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(300, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(131, 53)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "RScore minimum to validate a parent pair"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RSC_Min
        '
        Me.RSC_Min.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RSC_Min.FormattingEnabled = True
        Me.RSC_Min.Location = New System.Drawing.Point(329, 73)
        Me.RSC_Min.Name = "RSC_Min"
        Me.RSC_Min.Size = New System.Drawing.Size(65, 20)
        Me.RSC_Min.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(298, 112)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 68)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Number of best score values to keep as result"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'N_SC
        '
        Me.N_SC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.N_SC.FormattingEnabled = True
        Me.N_SC.Location = New System.Drawing.Point(324, 183)
        Me.N_SC.Name = "N_SC"
        Me.N_SC.Size = New System.Drawing.Size(65, 20)
        Me.N_SC.TabIndex = 5
        '
        'Output_File
        '
        Me.Output_File.BackColor = System.Drawing.SystemColors.Control
        Me.Output_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Output_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Output_File.Location = New System.Drawing.Point(12, 120)
        Me.Output_File.Name = "Output_File"
        Me.Output_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Output_File.Size = New System.Drawing.Size(198, 53)
        Me.Output_File.TabIndex = 0
        Me.Output_File.Text = "Save resumed results file as..."
        Me.Output_File.UseVisualStyleBackColor = True
        '
        'Out_File
        '
        Me.Out_File.BackColor = System.Drawing.SystemColors.Control
        Me.Out_File.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Out_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Out_File.ForeColor = System.Drawing.Color.Blue
        Me.Out_File.Location = New System.Drawing.Point(14, 176)
        Me.Out_File.Name = "Out_File"
        Me.Out_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Out_File.Size = New System.Drawing.Size(243, 42)
        Me.Out_File.TabIndex = 1
        Me.Out_File.Text = "No selected directory..."
        '
        'Output_Dir
        '
        Me.Output_Dir.BackColor = System.Drawing.SystemColors.Control
        Me.Output_Dir.Cursor = System.Windows.Forms.Cursors.Default
        Me.Output_Dir.Enabled = False
        Me.Output_Dir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Output_Dir.Location = New System.Drawing.Point(12, 19)
        Me.Output_Dir.Name = "Output_Dir"
        Me.Output_Dir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Output_Dir.Size = New System.Drawing.Size(198, 53)
        Me.Output_Dir.TabIndex = 0
        Me.Output_Dir.Text = "Select directory to save individual resuslt file in..."
        Me.Output_Dir.UseVisualStyleBackColor = True
        '
        'Out_Dir
        '
        Me.Out_Dir.BackColor = System.Drawing.SystemColors.Control
        Me.Out_Dir.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Out_Dir.Cursor = System.Windows.Forms.Cursors.Default
        Me.Out_Dir.ForeColor = System.Drawing.Color.Blue
        Me.Out_Dir.Location = New System.Drawing.Point(14, 75)
        Me.Out_Dir.Name = "Out_Dir"
        Me.Out_Dir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Out_Dir.Size = New System.Drawing.Size(243, 42)
        Me.Out_Dir.TabIndex = 1
        Me.Out_Dir.Text = "No selected directory..."
        '
        'Identif
        '
        Me.Identif.Controls.Add(Me.FichIdent)
        Me.Identif.Controls.Add(Me.FichID)
        Me.Identif.Controls.Add(Me.Existing_ID)
        Me.Identif.Controls.Add(Me.New_ID)
        Me.Identif.Location = New System.Drawing.Point(6, 120)
        Me.Identif.Name = "Identif"
        Me.Identif.Size = New System.Drawing.Size(437, 92)
        Me.Identif.TabIndex = 51
        Me.Identif.TabStop = False
        Me.Identif.Text = "Identifier file"
        '
        'FichIdent
        '
        Me.FichIdent.AutoSize = True
        Me.FichIdent.BackColor = System.Drawing.SystemColors.Control
        Me.FichIdent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichIdent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichIdent.ForeColor = System.Drawing.Color.Blue
        Me.FichIdent.Location = New System.Drawing.Point(160, 63)
        Me.FichIdent.Name = "FichIdent"
        Me.FichIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichIdent.Size = New System.Drawing.Size(115, 14)
        Me.FichIdent.TabIndex = 18
        Me.FichIdent.Text = "No selected file..."
        '
        'FichID
        '
        Me.FichID.AutoSize = True
        Me.FichID.BackColor = System.Drawing.SystemColors.Control
        Me.FichID.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichID.Location = New System.Drawing.Point(12, 57)
        Me.FichID.Name = "FichID"
        Me.FichID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichID.Size = New System.Drawing.Size(142, 25)
        Me.FichID.TabIndex = 2
        Me.FichID.Text = "Select Identifier  file"
        Me.FichID.UseVisualStyleBackColor = True
        '
        'Existing_ID
        '
        Me.Existing_ID.AutoSize = True
        Me.Existing_ID.Location = New System.Drawing.Point(14, 35)
        Me.Existing_ID.Name = "Existing_ID"
        Me.Existing_ID.Size = New System.Drawing.Size(182, 16)
        Me.Existing_ID.TabIndex = 1
        Me.Existing_ID.Text = "Use existing file identifier"
        Me.Existing_ID.UseVisualStyleBackColor = True
        '
        'New_ID
        '
        Me.New_ID.AutoSize = True
        Me.New_ID.Checked = True
        Me.New_ID.Location = New System.Drawing.Point(14, 16)
        Me.New_ID.Name = "New_ID"
        Me.New_ID.Size = New System.Drawing.Size(177, 16)
        Me.New_ID.TabIndex = 0
        Me.New_ID.TabStop = True
        Me.New_ID.Text = "Create new file identifier"
        Me.New_ID.UseVisualStyleBackColor = True
        '
        'SNP_Kinship_2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(448, 549)
        Me.Controls.Add(Me.Identif)
        Me.Controls.Add(Me.Info_Stats)
        Me.Controls.Add(Me.Sel_ACC)
        Me.Controls.Add(Me.GB_Run)
        Me.Controls.Add(Me.Input_File)
        Me.Controls.Add(Me.File_VCF)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(290, 123)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SNP_Kinship_2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SNP for Kinship - Diploids only"
        Me.Sel_ACC.ResumeLayout(false)
        Me.Sel_ACC.PerformLayout
        Me.GB_Run.ResumeLayout(false)
        Me.GB_Run.PerformLayout
        Me.Identif.ResumeLayout(false)
        Me.Identif.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents Count As System.Windows.Forms.Label
    Public WithEvents Sel_Acc_To_Explain As System.Windows.Forms.Button
    Public WithEvents Acc_EX As System.Windows.Forms.Label
    Friend WithEvents GB_Run As System.Windows.Forms.GroupBox
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Sel_ACC As System.Windows.Forms.GroupBox
    Public WithEvents Out_Dir As System.Windows.Forms.Label
    Public WithEvents Output_Dir As System.Windows.Forms.Button
    Public WithEvents Sel_Acc_Parent As System.Windows.Forms.Button
    Public WithEvents Acc_Parent As System.Windows.Forms.Label
    Friend WithEvents Info_Stats As System.Windows.Forms.Button
    Friend WithEvents Identif As System.Windows.Forms.GroupBox
    Public WithEvents FichIdent As System.Windows.Forms.Label
    Public WithEvents FichID As System.Windows.Forms.Button
    Friend WithEvents Existing_ID As System.Windows.Forms.RadioButton
    Friend WithEvents New_ID As System.Windows.Forms.RadioButton
    Public WithEvents Output_File As System.Windows.Forms.Button
    Public WithEvents Out_File As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RSC_Min As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents N_SC As System.Windows.Forms.ComboBox
    Friend WithEvents OUTFile As System.Windows.Forms.CheckBox
    Friend WithEvents OUTDir As System.Windows.Forms.CheckBox
End Class
