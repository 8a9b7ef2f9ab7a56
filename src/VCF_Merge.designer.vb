<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VCF_Merge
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
    Public WithEvents Input_File_1 As System.Windows.Forms.Button
    Public WithEvents FichVCF_1 As System.Windows.Forms.Label
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Run_Procs = New System.Windows.Forms.Button
        Me.V_QD = New System.Windows.Forms.MaskedTextBox
        Me.V_FS = New System.Windows.Forms.MaskedTextBox
        Me.V_SOR = New System.Windows.Forms.MaskedTextBox
        Me.V_MQ = New System.Windows.Forms.MaskedTextBox
        Me.Input_File_1 = New System.Windows.Forms.Button
        Me.FichVCF_1 = New System.Windows.Forms.Label
        Me.Count = New System.Windows.Forms.Label
        Me.GB_CommonOpt = New System.Windows.Forms.GroupBox
        Me.FichVCF = New System.Windows.Forms.Button
        Me.FichVCFname = New System.Windows.Forms.Label
        Me.Sites_Options = New System.Windows.Forms.GroupBox
        Me.SO_F1 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.SO_Com = New System.Windows.Forms.RadioButton
        Me.SO_All = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.F_MQ = New System.Windows.Forms.CheckBox
        Me.F_SOR = New System.Windows.Forms.CheckBox
        Me.F_FS = New System.Windows.Forms.CheckBox
        Me.F_QD = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Incl_chr = New System.Windows.Forms.CheckBox
        Me.Incl_Mito = New System.Windows.Forms.CheckBox
        Me.Incl_Chloro = New System.Windows.Forms.CheckBox
        Me.Incl_0 = New System.Windows.Forms.CheckBox
        Me.Input_File_2 = New System.Windows.Forms.Button
        Me.FichVCF_2 = New System.Windows.Forms.Label
        Me.GB_CommonOpt.SuspendLayout()
        Me.Sites_Options.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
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
        Me.Run_Procs.Location = New System.Drawing.Point(103, 468)
        Me.Run_Procs.Name = "Run_Procs"
        Me.Run_Procs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_Procs.Size = New System.Drawing.Size(174, 25)
        Me.Run_Procs.TabIndex = 3
        Me.Run_Procs.Text = "Run merge procedure"
        Me.ToolTip1.SetToolTip(Me.Run_Procs, "Run exploration procedure")
        Me.Run_Procs.UseVisualStyleBackColor = True
        '
        'V_QD
        '
        Me.V_QD.AllowPromptAsInput = False
        Me.V_QD.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.V_QD.Enabled = False
        Me.V_QD.Location = New System.Drawing.Point(265, 17)
        Me.V_QD.Name = "V_QD"
        Me.V_QD.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.V_QD.Size = New System.Drawing.Size(38, 20)
        Me.V_QD.TabIndex = 6
        Me.V_QD.Text = "2"
        Me.V_QD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.V_QD, "Enter value between 0 and 100")
        '
        'V_FS
        '
        Me.V_FS.AllowPromptAsInput = False
        Me.V_FS.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.V_FS.Enabled = False
        Me.V_FS.Location = New System.Drawing.Point(265, 37)
        Me.V_FS.Name = "V_FS"
        Me.V_FS.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.V_FS.Size = New System.Drawing.Size(38, 20)
        Me.V_FS.TabIndex = 7
        Me.V_FS.Text = "60"
        Me.V_FS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.V_FS, "Enter value between 0 and 400")
        '
        'V_SOR
        '
        Me.V_SOR.AllowPromptAsInput = False
        Me.V_SOR.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.V_SOR.Enabled = False
        Me.V_SOR.Location = New System.Drawing.Point(265, 58)
        Me.V_SOR.Name = "V_SOR"
        Me.V_SOR.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.V_SOR.Size = New System.Drawing.Size(38, 20)
        Me.V_SOR.TabIndex = 8
        Me.V_SOR.Text = "3"
        Me.V_SOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.V_SOR, "Enter value between 0 and 9")
        '
        'V_MQ
        '
        Me.V_MQ.AllowPromptAsInput = False
        Me.V_MQ.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.V_MQ.Enabled = False
        Me.V_MQ.Location = New System.Drawing.Point(265, 78)
        Me.V_MQ.Name = "V_MQ"
        Me.V_MQ.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.V_MQ.Size = New System.Drawing.Size(38, 20)
        Me.V_MQ.TabIndex = 9
        Me.V_MQ.Text = "40"
        Me.V_MQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.V_MQ, "Enter value between 0 and 100")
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
        Me.Input_File_1.Size = New System.Drawing.Size(115, 25)
        Me.Input_File_1.TabIndex = 0
        Me.Input_File_1.Tag = "1"
        Me.Input_File_1.Text = "Input TELLAVEL file #1"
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
        Me.Count.Location = New System.Drawing.Point(20, 503)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(371, 65)
        Me.Count.TabIndex = 2
        Me.Count.Text = "Waiting..."
        '
        'GB_CommonOpt
        '
        Me.GB_CommonOpt.Controls.Add(Me.FichVCF)
        Me.GB_CommonOpt.Controls.Add(Me.FichVCFname)
        Me.GB_CommonOpt.Controls.Add(Me.Sites_Options)
        Me.GB_CommonOpt.Controls.Add(Me.Run_Procs)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox4)
        Me.GB_CommonOpt.Controls.Add(Me.Count)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox8)
        Me.GB_CommonOpt.Enabled = False
        Me.GB_CommonOpt.Location = New System.Drawing.Point(3, 64)
        Me.GB_CommonOpt.Name = "GB_CommonOpt"
        Me.GB_CommonOpt.Size = New System.Drawing.Size(484, 573)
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
        Me.FichVCF.Location = New System.Drawing.Point(12, 416)
        Me.FichVCF.Name = "FichVCF"
        Me.FichVCF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCF.Size = New System.Drawing.Size(171, 25)
        Me.FichVCF.TabIndex = 12
        Me.FichVCF.Text = "Save merged VCF file as..."
        Me.FichVCF.UseVisualStyleBackColor = True
        '
        'FichVCFname
        '
        Me.FichVCFname.AutoSize = True
        Me.FichVCFname.BackColor = System.Drawing.SystemColors.Control
        Me.FichVCFname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichVCFname.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichVCFname.ForeColor = System.Drawing.Color.Blue
        Me.FichVCFname.Location = New System.Drawing.Point(12, 447)
        Me.FichVCFname.Name = "FichVCFname"
        Me.FichVCFname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCFname.Size = New System.Drawing.Size(115, 14)
        Me.FichVCFname.TabIndex = 13
        Me.FichVCFname.Text = "No selected file..."
        Me.FichVCFname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sites_Options
        '
        Me.Sites_Options.Controls.Add(Me.SO_F1)
        Me.Sites_Options.Controls.Add(Me.Label1)
        Me.Sites_Options.Controls.Add(Me.SO_Com)
        Me.Sites_Options.Controls.Add(Me.SO_All)
        Me.Sites_Options.Location = New System.Drawing.Point(8, 173)
        Me.Sites_Options.Name = "Sites_Options"
        Me.Sites_Options.Size = New System.Drawing.Size(470, 237)
        Me.Sites_Options.TabIndex = 11
        Me.Sites_Options.TabStop = False
        Me.Sites_Options.Text = "Sites options"
        '
        'SO_F1
        '
        Me.SO_F1.Location = New System.Drawing.Point(7, 83)
        Me.SO_F1.Name = "SO_F1"
        Me.SO_F1.Size = New System.Drawing.Size(453, 63)
        Me.SO_F1.TabIndex = 3
        Me.SO_F1.Text = "Only sites present in file #1 are kept" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(adding acces" & _
            "sions of file #2 values or set to missing in output file)"
        Me.SO_F1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 157)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(450, 67)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "For each common site:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Ref and ALT will be common" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- New Ref and ALT w" & _
            "ill be written" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Accessions will be recoded for the new Ref and ALT (Genotype and" & _
            " AD=allels counts)"
        '
        'SO_Com
        '
        Me.SO_Com.Location = New System.Drawing.Point(9, 57)
        Me.SO_Com.Name = "SO_Com"
        Me.SO_Com.Size = New System.Drawing.Size(451, 20)
        Me.SO_Com.TabIndex = 1
        Me.SO_Com.Text = "Only present sites in the two file are kept"
        Me.SO_Com.UseVisualStyleBackColor = True
        '
        'SO_All
        '
        Me.SO_All.Checked = True
        Me.SO_All.Location = New System.Drawing.Point(9, 17)
        Me.SO_All.Name = "SO_All"
        Me.SO_All.Size = New System.Drawing.Size(451, 36)
        Me.SO_All.TabIndex = 0
        Me.SO_All.TabStop = True
        Me.SO_All.Text = "All sites are kept if present in one file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(accessions valu" & _
            "es will be set to missing for other file)"
        Me.SO_All.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.V_MQ)
        Me.GroupBox4.Controls.Add(Me.V_SOR)
        Me.GroupBox4.Controls.Add(Me.V_FS)
        Me.GroupBox4.Controls.Add(Me.V_QD)
        Me.GroupBox4.Controls.Add(Me.F_MQ)
        Me.GroupBox4.Controls.Add(Me.F_SOR)
        Me.GroupBox4.Controls.Add(Me.F_FS)
        Me.GroupBox4.Controls.Add(Me.F_QD)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 64)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(388, 103)
        Me.GroupBox4.TabIndex = 10
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Quality Filtering (if present): sites are excluded if"
        '
        'F_MQ
        '
        Me.F_MQ.Location = New System.Drawing.Point(10, 80)
        Me.F_MQ.Name = "F_MQ"
        Me.F_MQ.Size = New System.Drawing.Size(215, 17)
        Me.F_MQ.TabIndex = 5
        Me.F_MQ.Text = "RMSMappingQuality (MQ) <"
        Me.F_MQ.UseVisualStyleBackColor = True
        '
        'F_SOR
        '
        Me.F_SOR.Location = New System.Drawing.Point(10, 60)
        Me.F_SOR.Name = "F_SOR"
        Me.F_SOR.Size = New System.Drawing.Size(230, 16)
        Me.F_SOR.TabIndex = 4
        Me.F_SOR.Text = "StrandOddsRatio (SOR) >"
        Me.F_SOR.UseVisualStyleBackColor = True
        '
        'F_FS
        '
        Me.F_FS.Location = New System.Drawing.Point(10, 39)
        Me.F_FS.Name = "F_FS"
        Me.F_FS.Size = New System.Drawing.Size(170, 16)
        Me.F_FS.TabIndex = 3
        Me.F_FS.Text = "FisherStrand (FS) >"
        Me.F_FS.UseVisualStyleBackColor = True
        '
        'F_QD
        '
        Me.F_QD.Location = New System.Drawing.Point(11, 19)
        Me.F_QD.Name = "F_QD"
        Me.F_QD.Size = New System.Drawing.Size(170, 16)
        Me.F_QD.TabIndex = 2
        Me.F_QD.Text = "QualByDepth (QD) <"
        Me.F_QD.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Incl_chr)
        Me.GroupBox8.Controls.Add(Me.Incl_Mito)
        Me.GroupBox8.Controls.Add(Me.Incl_Chloro)
        Me.GroupBox8.Controls.Add(Me.Incl_0)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 16)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(389, 41)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Chromosome selection"
        '
        'Incl_chr
        '
        Me.Incl_chr.Checked = True
        Me.Incl_chr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Incl_chr.Location = New System.Drawing.Point(6, 16)
        Me.Incl_chr.Name = "Incl_chr"
        Me.Incl_chr.Size = New System.Drawing.Size(75, 16)
        Me.Incl_chr.TabIndex = 3
        Me.Incl_chr.Text = "Nuclear"
        Me.Incl_chr.UseVisualStyleBackColor = True
        '
        'Incl_Mito
        '
        Me.Incl_Mito.Location = New System.Drawing.Point(97, 16)
        Me.Incl_Mito.Name = "Incl_Mito"
        Me.Incl_Mito.Size = New System.Drawing.Size(70, 16)
        Me.Incl_Mito.TabIndex = 0
        Me.Incl_Mito.Text = "mito"
        Me.Incl_Mito.UseVisualStyleBackColor = True
        '
        'Incl_Chloro
        '
        Me.Incl_Chloro.Location = New System.Drawing.Point(176, 16)
        Me.Incl_Chloro.Name = "Incl_Chloro"
        Me.Incl_Chloro.Size = New System.Drawing.Size(70, 16)
        Me.Incl_Chloro.TabIndex = 1
        Me.Incl_Chloro.Text = "chloro"
        Me.Incl_Chloro.UseVisualStyleBackColor = True
        '
        'Incl_0
        '
        Me.Incl_0.Location = New System.Drawing.Point(257, 16)
        Me.Incl_0.Name = "Incl_0"
        Me.Incl_0.Size = New System.Drawing.Size(120, 16)
        Me.Incl_0.TabIndex = 2
        Me.Incl_0.Text = "chrUn_random"
        Me.Incl_0.UseVisualStyleBackColor = True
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
        Me.Input_File_2.Size = New System.Drawing.Size(115, 25)
        Me.Input_File_2.TabIndex = 2
        Me.Input_File_2.Tag = "2"
        Me.Input_File_2.Text = "Input TELLAVEL file #2"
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
        'VCF_Merge
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(497, 641)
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
        Me.Name = "VCF_Merge"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Merge 2 VCF files"
        Me.GB_CommonOpt.ResumeLayout(False)
        Me.GB_CommonOpt.PerformLayout()
        Me.Sites_Options.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents GB_CommonOpt As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Incl_Mito As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_Chloro As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_0 As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_chr As System.Windows.Forms.CheckBox
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents F_MQ As System.Windows.Forms.CheckBox
    Friend WithEvents F_SOR As System.Windows.Forms.CheckBox
    Friend WithEvents F_FS As System.Windows.Forms.CheckBox
    Friend WithEvents F_QD As System.Windows.Forms.CheckBox
    Public WithEvents V_MQ As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_SOR As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_FS As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_QD As System.Windows.Forms.MaskedTextBox
    Public WithEvents Input_File_2 As System.Windows.Forms.Button
    Public WithEvents FichVCF_2 As System.Windows.Forms.Label
    Friend WithEvents Sites_Options As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SO_Com As System.Windows.Forms.RadioButton
    Friend WithEvents SO_All As System.Windows.Forms.RadioButton
    Public WithEvents FichVCF As System.Windows.Forms.Button
    Public WithEvents FichVCFname As System.Windows.Forms.Label
    Friend WithEvents SO_F1 As System.Windows.Forms.RadioButton
End Class
