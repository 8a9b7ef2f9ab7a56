<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_Dis
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Input_File As System.Windows.Forms.Button
    Public WithEvents File_VCF As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.Select_Ind = New System.Windows.Forms.Button()
    Me.Ind_Sel = New System.Windows.Forms.Label()
    Me.Run_Procs = New System.Windows.Forms.Button()
    Me.Info_Stats = New System.Windows.Forms.Button()
    Me.Input_File = New System.Windows.Forms.Button()
    Me.File_VCF = New System.Windows.Forms.Label()
    Me.Count = New System.Windows.Forms.Label()
    Me.Sel_ACC = New System.Windows.Forms.GroupBox()
    Me.Dis_M = New System.Windows.Forms.RadioButton()
    Me.Dis_S = New System.Windows.Forms.RadioButton()
    Me.GB_Run = New System.Windows.Forms.GroupBox()
    Me.GD_Partial = New System.Windows.Forms.RadioButton()
    Me.GD_CHR = New System.Windows.Forms.RadioButton()
    Me.GD_Only = New System.Windows.Forms.RadioButton()
    Me.Output_File = New System.Windows.Forms.Button()
    Me.File_Dis = New System.Windows.Forms.Label()
    Me.File_PLC = New System.Windows.Forms.Label()
    Me.PLC_File = New System.Windows.Forms.Button()
    Me.Identif = New System.Windows.Forms.GroupBox()
    Me.FichIdent = New System.Windows.Forms.Label()
    Me.FichID = New System.Windows.Forms.Button()
    Me.Existing_ID = New System.Windows.Forms.RadioButton()
    Me.New_ID = New System.Windows.Forms.RadioButton()
    Me.Dis_Opt = New System.Windows.Forms.GroupBox()
    Me.Dis_F = New System.Windows.Forms.RadioButton()
    Me.CHR_Settings = New System.Windows.Forms.GroupBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.End_Posit = New System.Windows.Forms.TextBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Start_Posit = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.S_CHR = New System.Windows.Forms.TextBox()
    Me.Sel_ACC.SuspendLayout()
    Me.GB_Run.SuspendLayout()
    Me.Identif.SuspendLayout()
    Me.Dis_Opt.SuspendLayout()
    Me.CHR_Settings.SuspendLayout()
    Me.SuspendLayout()
    '
    'ToolTip1
    '
    Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
    '
    'Select_Ind
    '
    Me.Select_Ind.BackColor = System.Drawing.SystemColors.Control
    Me.Select_Ind.Cursor = System.Windows.Forms.Cursors.Default
    Me.Select_Ind.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Select_Ind.Location = New System.Drawing.Point(12, 15)
    Me.Select_Ind.Name = "Select_Ind"
    Me.Select_Ind.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Select_Ind.Size = New System.Drawing.Size(153, 30)
    Me.Select_Ind.TabIndex = 0
    Me.Select_Ind.Text = "Select accessions"
    Me.ToolTip1.SetToolTip(Me.Select_Ind, "Open unit selection window")
    Me.Select_Ind.UseVisualStyleBackColor = True
    '
    'Ind_Sel
    '
    Me.Ind_Sel.AutoSize = True
    Me.Ind_Sel.BackColor = System.Drawing.SystemColors.Control
    Me.Ind_Sel.Cursor = System.Windows.Forms.Cursors.Default
    Me.Ind_Sel.ForeColor = System.Drawing.Color.Red
    Me.Ind_Sel.Location = New System.Drawing.Point(196, 23)
    Me.Ind_Sel.Name = "Ind_Sel"
    Me.Ind_Sel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Ind_Sel.Size = New System.Drawing.Size(35, 12)
    Me.Ind_Sel.TabIndex = 1
    Me.Ind_Sel.Text = "??/??"
    Me.ToolTip1.SetToolTip(Me.Ind_Sel, "Selected  / total units")
    '
    'Run_Procs
    '
    Me.Run_Procs.AutoSize = True
    Me.Run_Procs.BackColor = System.Drawing.SystemColors.Control
    Me.Run_Procs.Cursor = System.Windows.Forms.Cursors.Default
    Me.Run_Procs.Enabled = False
    Me.Run_Procs.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Run_Procs.Location = New System.Drawing.Point(42, 162)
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
    Me.Info_Stats.Location = New System.Drawing.Point(165, 37)
    Me.Info_Stats.Name = "Info_Stats"
    Me.Info_Stats.Size = New System.Drawing.Size(30, 30)
    Me.Info_Stats.TabIndex = 49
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
    Me.File_VCF.Location = New System.Drawing.Point(120, 6)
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
    Me.Count.Location = New System.Drawing.Point(12, 192)
    Me.Count.Name = "Count"
    Me.Count.Size = New System.Drawing.Size(245, 55)
    Me.Count.TabIndex = 2
    Me.Count.Text = "Waiting..."
    Me.Count.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Sel_ACC
    '
    Me.Sel_ACC.Controls.Add(Me.Select_Ind)
    Me.Sel_ACC.Controls.Add(Me.Ind_Sel)
    Me.Sel_ACC.Enabled = False
    Me.Sel_ACC.Location = New System.Drawing.Point(6, 173)
    Me.Sel_ACC.Name = "Sel_ACC"
    Me.Sel_ACC.Size = New System.Drawing.Size(438, 53)
    Me.Sel_ACC.TabIndex = 9
    Me.Sel_ACC.TabStop = False
    Me.Sel_ACC.Text = "Accessions selection"
    '
    'Dis_M
    '
    Me.Dis_M.AutoSize = True
    Me.Dis_M.Location = New System.Drawing.Point(11, 40)
    Me.Dis_M.Name = "Dis_M"
    Me.Dis_M.Size = New System.Drawing.Size(140, 16)
    Me.Dis_M.TabIndex = 2
    Me.Dis_M.Text = "Dis -> Min of Ploidy"
    Me.Dis_M.UseVisualStyleBackColor = True
    '
    'Dis_S
    '
    Me.Dis_S.AutoSize = True
    Me.Dis_S.Checked = True
    Me.Dis_S.Location = New System.Drawing.Point(11, 19)
    Me.Dis_S.Name = "Dis_S"
    Me.Dis_S.Size = New System.Drawing.Size(142, 16)
    Me.Dis_S.TabIndex = 2
    Me.Dis_S.TabStop = True
    Me.Dis_S.Text = "Dis -> Sum of Ploidy"
    Me.Dis_S.UseVisualStyleBackColor = True
    '
    'GB_Run
    '
    Me.GB_Run.Controls.Add(Me.GD_Partial)
    Me.GB_Run.Controls.Add(Me.GD_CHR)
    Me.GB_Run.Controls.Add(Me.GD_Only)
    Me.GB_Run.Controls.Add(Me.Run_Procs)
    Me.GB_Run.Controls.Add(Me.Count)
    Me.GB_Run.Controls.Add(Me.Output_File)
    Me.GB_Run.Controls.Add(Me.File_Dis)
    Me.GB_Run.Enabled = False
    Me.GB_Run.Location = New System.Drawing.Point(6, 232)
    Me.GB_Run.Name = "GB_Run"
    Me.GB_Run.Size = New System.Drawing.Size(267, 232)
    Me.GB_Run.TabIndex = 4
    Me.GB_Run.TabStop = False
    Me.GB_Run.Text = "Genotype file options"
    '
    'GD_Partial
    '
    Me.GD_Partial.AutoSize = True
    Me.GD_Partial.Location = New System.Drawing.Point(11, 75)
    Me.GD_Partial.Name = "GD_Partial"
    Me.GD_Partial.Size = New System.Drawing.Size(178, 16)
    Me.GD_Partial.TabIndex = 6
    Me.GD_Partial.Text = "Selected Chrom's interval"
    Me.GD_Partial.UseVisualStyleBackColor = True
    '
    'GD_CHR
    '
    Me.GD_CHR.AutoSize = True
    Me.GD_CHR.Checked = True
    Me.GD_CHR.Location = New System.Drawing.Point(11, 53)
    Me.GD_CHR.Name = "GD_CHR"
    Me.GD_CHR.Size = New System.Drawing.Size(212, 16)
    Me.GD_CHR.TabIndex = 5
    Me.GD_CHR.TabStop = True
    Me.GD_CHR.Text = "Global + Chrom's dissimilarities"
    Me.GD_CHR.UseVisualStyleBackColor = True
    '
    'GD_Only
    '
    Me.GD_Only.AutoSize = True
    Me.GD_Only.Location = New System.Drawing.Point(12, 27)
    Me.GD_Only.Name = "GD_Only"
    Me.GD_Only.Size = New System.Drawing.Size(172, 16)
    Me.GD_Only.TabIndex = 4
    Me.GD_Only.Text = "Only global dissimilarity"
    Me.GD_Only.UseVisualStyleBackColor = True
    '
    'Output_File
    '
    Me.Output_File.AutoSize = True
    Me.Output_File.BackColor = System.Drawing.SystemColors.Control
    Me.Output_File.Cursor = System.Windows.Forms.Cursors.Default
    Me.Output_File.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Output_File.Location = New System.Drawing.Point(12, 108)
    Me.Output_File.Name = "Output_File"
    Me.Output_File.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Output_File.Size = New System.Drawing.Size(175, 25)
    Me.Output_File.TabIndex = 0
    Me.Output_File.Text = "Save dissimilarity file as..."
    Me.Output_File.UseVisualStyleBackColor = True
    '
    'File_Dis
    '
    Me.File_Dis.AutoSize = True
    Me.File_Dis.BackColor = System.Drawing.SystemColors.Control
    Me.File_Dis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.File_Dis.Cursor = System.Windows.Forms.Cursors.Default
    Me.File_Dis.ForeColor = System.Drawing.Color.Blue
    Me.File_Dis.Location = New System.Drawing.Point(12, 137)
    Me.File_Dis.Name = "File_Dis"
    Me.File_Dis.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.File_Dis.Size = New System.Drawing.Size(115, 14)
    Me.File_Dis.TabIndex = 1
    Me.File_Dis.Text = "No selected file..."
    Me.File_Dis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'File_PLC
    '
    Me.File_PLC.AutoSize = True
    Me.File_PLC.BackColor = System.Drawing.SystemColors.Control
    Me.File_PLC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.File_PLC.Cursor = System.Windows.Forms.Cursors.Default
    Me.File_PLC.ForeColor = System.Drawing.Color.Blue
    Me.File_PLC.Location = New System.Drawing.Point(204, 46)
    Me.File_PLC.Name = "File_PLC"
    Me.File_PLC.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.File_PLC.Size = New System.Drawing.Size(115, 14)
    Me.File_PLC.TabIndex = 15
    Me.File_PLC.Text = "No selected file..."
    Me.File_PLC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'PLC_File
    '
    Me.PLC_File.BackColor = System.Drawing.SystemColors.Control
    Me.PLC_File.Cursor = System.Windows.Forms.Cursors.Default
    Me.PLC_File.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PLC_File.Location = New System.Drawing.Point(3, 31)
    Me.PLC_File.Name = "PLC_File"
    Me.PLC_File.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PLC_File.Size = New System.Drawing.Size(158, 42)
    Me.PLC_File.TabIndex = 48
    Me.PLC_File.Text = "Load genotype file configuration"
    Me.PLC_File.UseVisualStyleBackColor = True
    '
    'Identif
    '
    Me.Identif.Controls.Add(Me.FichIdent)
    Me.Identif.Controls.Add(Me.FichID)
    Me.Identif.Controls.Add(Me.Existing_ID)
    Me.Identif.Controls.Add(Me.New_ID)
    Me.Identif.Location = New System.Drawing.Point(6, 79)
    Me.Identif.Name = "Identif"
    Me.Identif.Size = New System.Drawing.Size(389, 88)
    Me.Identif.TabIndex = 50
    Me.Identif.TabStop = False
    Me.Identif.Text = "Identifier file"
    '
    'FichIdent
    '
    Me.FichIdent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.FichIdent.AutoSize = True
    Me.FichIdent.BackColor = System.Drawing.SystemColors.Control
    Me.FichIdent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.FichIdent.Cursor = System.Windows.Forms.Cursors.Default
    Me.FichIdent.ForeColor = System.Drawing.Color.Blue
    Me.FichIdent.Location = New System.Drawing.Point(161, 63)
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
    Me.Existing_ID.Location = New System.Drawing.Point(14, 41)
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
    Me.New_ID.Location = New System.Drawing.Point(14, 19)
    Me.New_ID.Name = "New_ID"
    Me.New_ID.Size = New System.Drawing.Size(177, 16)
    Me.New_ID.TabIndex = 0
    Me.New_ID.TabStop = True
    Me.New_ID.Text = "Create new file identifier"
    Me.New_ID.UseVisualStyleBackColor = True
    '
    'Dis_Opt
    '
    Me.Dis_Opt.Controls.Add(Me.Dis_F)
    Me.Dis_Opt.Controls.Add(Me.Dis_M)
    Me.Dis_Opt.Controls.Add(Me.Dis_S)
    Me.Dis_Opt.Location = New System.Drawing.Point(290, 351)
    Me.Dis_Opt.Name = "Dis_Opt"
    Me.Dis_Opt.Size = New System.Drawing.Size(181, 91)
    Me.Dis_Opt.TabIndex = 51
    Me.Dis_Opt.TabStop = False
    Me.Dis_Opt.Text = "Dissimilarity option"
    Me.Dis_Opt.Visible = False
    '
    'Dis_F
    '
    Me.Dis_F.AutoSize = True
    Me.Dis_F.Location = New System.Drawing.Point(11, 62)
    Me.Dis_F.Name = "Dis_F"
    Me.Dis_F.Size = New System.Drawing.Size(156, 16)
    Me.Dis_F.TabIndex = 2
    Me.Dis_F.Text = "Dis -> Allels frequency"
    Me.Dis_F.UseVisualStyleBackColor = True
    '
    'CHR_Settings
    '
    Me.CHR_Settings.Controls.Add(Me.Label3)
    Me.CHR_Settings.Controls.Add(Me.End_Posit)
    Me.CHR_Settings.Controls.Add(Me.Label2)
    Me.CHR_Settings.Controls.Add(Me.Start_Posit)
    Me.CHR_Settings.Controls.Add(Me.Label1)
    Me.CHR_Settings.Controls.Add(Me.S_CHR)
    Me.CHR_Settings.Enabled = False
    Me.CHR_Settings.Location = New System.Drawing.Point(290, 234)
    Me.CHR_Settings.Name = "CHR_Settings"
    Me.CHR_Settings.Size = New System.Drawing.Size(260, 111)
    Me.CHR_Settings.TabIndex = 52
    Me.CHR_Settings.TabStop = False
    Me.CHR_Settings.Text = "Chromosome and position settings"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(17, 83)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(82, 12)
    Me.Label3.TabIndex = 5
    Me.Label3.Text = "End position"
    '
    'End_Posit
    '
    Me.End_Posit.Location = New System.Drawing.Point(139, 80)
    Me.End_Posit.Name = "End_Posit"
    Me.End_Posit.Size = New System.Drawing.Size(103, 20)
    Me.End_Posit.TabIndex = 4
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(18, 58)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(91, 12)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Start position"
    '
    'Start_Posit
    '
    Me.Start_Posit.Location = New System.Drawing.Point(140, 55)
    Me.Start_Posit.Name = "Start_Posit"
    Me.Start_Posit.Size = New System.Drawing.Size(103, 20)
    Me.Start_Posit.TabIndex = 2
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(17, 32)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(82, 12)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "Chromosome"
    '
    'S_CHR
    '
    Me.S_CHR.Location = New System.Drawing.Point(139, 29)
    Me.S_CHR.Name = "S_CHR"
    Me.S_CHR.Size = New System.Drawing.Size(103, 20)
    Me.S_CHR.TabIndex = 0
    '
    'SNP_Dis
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(559, 475)
    Me.Controls.Add(Me.CHR_Settings)
    Me.Controls.Add(Me.Dis_Opt)
    Me.Controls.Add(Me.Identif)
    Me.Controls.Add(Me.Info_Stats)
    Me.Controls.Add(Me.Sel_ACC)
    Me.Controls.Add(Me.PLC_File)
    Me.Controls.Add(Me.File_PLC)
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
    Me.Name = "SNP_Dis"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowIcon = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "SNP to Dissimilarity"
    Me.Sel_ACC.ResumeLayout(False)
    Me.Sel_ACC.PerformLayout()
    Me.GB_Run.ResumeLayout(False)
    Me.GB_Run.PerformLayout()
    Me.Identif.ResumeLayout(False)
    Me.Identif.PerformLayout()
    Me.Dis_Opt.ResumeLayout(False)
    Me.Dis_Opt.PerformLayout()
    Me.CHR_Settings.ResumeLayout(False)
    Me.CHR_Settings.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents Count As System.Windows.Forms.Label
    Public WithEvents Select_Ind As System.Windows.Forms.Button
    Public WithEvents Ind_Sel As System.Windows.Forms.Label
    Friend WithEvents GB_Run As System.Windows.Forms.GroupBox
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Sel_ACC As System.Windows.Forms.GroupBox
    Public WithEvents File_PLC As System.Windows.Forms.Label
    Public WithEvents File_Dis As System.Windows.Forms.Label
    Public WithEvents Output_File As System.Windows.Forms.Button
    Friend WithEvents GD_CHR As System.Windows.Forms.RadioButton
    Friend WithEvents GD_Only As System.Windows.Forms.RadioButton
    Public WithEvents PLC_File As System.Windows.Forms.Button
    Friend WithEvents Info_Stats As System.Windows.Forms.Button
    Friend WithEvents Identif As System.Windows.Forms.GroupBox
    Friend WithEvents Existing_ID As System.Windows.Forms.RadioButton
    Friend WithEvents New_ID As System.Windows.Forms.RadioButton
    Public WithEvents FichID As System.Windows.Forms.Button
    Public WithEvents FichIdent As System.Windows.Forms.Label
    Friend WithEvents Dis_M As System.Windows.Forms.RadioButton
    Friend WithEvents Dis_S As System.Windows.Forms.RadioButton
    Friend WithEvents Dis_Opt As System.Windows.Forms.GroupBox
    Friend WithEvents Dis_F As System.Windows.Forms.RadioButton
    Friend WithEvents GD_Partial As System.Windows.Forms.RadioButton
    Friend WithEvents CHR_Settings As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents End_Posit As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Start_Posit As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents S_CHR As System.Windows.Forms.TextBox
End Class
