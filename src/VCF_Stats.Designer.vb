Partial Class VCF_Stats
    Inherits System.Windows.Forms.Form

    'NOTE: THE FOLLOWING PROCEDURE IS REQUIRED BY THE WINDOWS FORM DESIGNER
    'IT CAN BE MODIFIED USING THE WINDOWS FORM DESIGNER.  
    'DO NOT MODIFY IT USING THE CODE EDITOR.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Select_Ind = New System.Windows.Forms.Button
        Me.Ind_Sel = New System.Windows.Forms.Label
        Me.Run_Procs = New System.Windows.Forms.Button
        Me.Al_Nb_Elim = New System.Windows.Forms.MaskedTextBox
        Me.V_QD = New System.Windows.Forms.MaskedTextBox
        Me.V_FS = New System.Windows.Forms.MaskedTextBox
        Me.V_SOR = New System.Windows.Forms.MaskedTextBox
        Me.V_MQ = New System.Windows.Forms.MaskedTextBox
        Me.Input_File = New System.Windows.Forms.Button
        Me.FichDis = New System.Windows.Forms.Label
        Me.Count = New System.Windows.Forms.Label
        Me.GB_CommonOpt = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.F_MQ = New System.Windows.Forms.CheckBox
        Me.F_SOR = New System.Windows.Forms.CheckBox
        Me.F_FS = New System.Windows.Forms.CheckBox
        Me.F_QD = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Excl_Mono_sites = New System.Windows.Forms.CheckBox
        Me.Multi_All = New System.Windows.Forms.GroupBox
        Me.M_All_Global = New System.Windows.Forms.RadioButton
        Me.M_All_Local = New System.Windows.Forms.RadioButton
        Me.M_All_All = New System.Windows.Forms.RadioButton
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Unit_Percent = New System.Windows.Forms.ComboBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Allel_Percent = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Incl_chr = New System.Windows.Forms.CheckBox
        Me.Incl_Mito = New System.Windows.Forms.CheckBox
        Me.Incl_Chloro = New System.Windows.Forms.CheckBox
        Me.Incl_0 = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CBox_High_Deep = New System.Windows.Forms.CheckBox
        Me.CBox_Low_Deep = New System.Windows.Forms.CheckBox
        Me.High_Deep = New System.Windows.Forms.MaskedTextBox
        Me.Low_Deep = New System.Windows.Forms.MaskedTextBox
        Me.GB_Wind = New System.Windows.Forms.GroupBox
        Me.Error_Rate = New System.Windows.Forms.GroupBox
        Me.SS6 = New System.Windows.Forms.Label
        Me.SS5 = New System.Windows.Forms.Label
        Me.SS4 = New System.Windows.Forms.Label
        Me.SS3 = New System.Windows.Forms.Label
        Me.SS2 = New System.Windows.Forms.Label
        Me.SS1 = New System.Windows.Forms.Label
        Me.SS0 = New System.Windows.Forms.Label
        Me.ER = New System.Windows.Forms.MaskedTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GB_Size = New System.Windows.Forms.GroupBox
        Me.W_SNP = New System.Windows.Forms.RadioButton
        Me.W_KB = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.W_Step = New System.Windows.Forms.MaskedTextBox
        Me.W_Size = New System.Windows.Forms.MaskedTextBox
        Me.AF_Density = New System.Windows.Forms.CheckBox
        Me.GB_Distr = New System.Windows.Forms.GroupBox
        Me.NB_Cl_Dp = New System.Windows.Forms.ComboBox
        Me.A_Ploidy_Distr = New System.Windows.Forms.CheckBox
        Me.A_Depth_Distr = New System.Windows.Forms.CheckBox
        Me.NB_Cl_Pl = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GB_Run = New System.Windows.Forms.GroupBox
        Me.RD_Stats = New System.Windows.Forms.CheckBox
        Me.RW_Stats = New System.Windows.Forms.CheckBox
        Me.RG_Stats = New System.Windows.Forms.CheckBox
        Me.GB_CommonOpt.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Multi_All.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GB_Wind.SuspendLayout()
        Me.Error_Rate.SuspendLayout()
        Me.GB_Size.SuspendLayout()
        Me.GB_Distr.SuspendLayout()
        Me.GB_Run.SuspendLayout()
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
        Me.Run_Procs.Location = New System.Drawing.Point(9, 105)
        Me.Run_Procs.Name = "Run_Procs"
        Me.Run_Procs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_Procs.Size = New System.Drawing.Size(174, 25)
        Me.Run_Procs.TabIndex = 3
        Me.Run_Procs.Text = "Run selected"
        Me.ToolTip1.SetToolTip(Me.Run_Procs, "Run exploration procedure")
        Me.Run_Procs.UseVisualStyleBackColor = True
        '
        'Al_Nb_Elim
        '
        Me.Al_Nb_Elim.AllowPromptAsInput = False
        Me.Al_Nb_Elim.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.Al_Nb_Elim.Location = New System.Drawing.Point(265, 13)
        Me.Al_Nb_Elim.Name = "Al_Nb_Elim"
        Me.Al_Nb_Elim.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.Al_Nb_Elim.Size = New System.Drawing.Size(38, 20)
        Me.Al_Nb_Elim.TabIndex = 1
        Me.Al_Nb_Elim.Text = "0"
        Me.Al_Nb_Elim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.Al_Nb_Elim, "Enter value between 0 and 10")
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
        'FichDis
        '
        Me.FichDis.AutoSize = True
        Me.FichDis.BackColor = System.Drawing.SystemColors.Control
        Me.FichDis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichDis.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichDis.ForeColor = System.Drawing.Color.Blue
        Me.FichDis.Location = New System.Drawing.Point(120, 6)
        Me.FichDis.Name = "FichDis"
        Me.FichDis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichDis.Size = New System.Drawing.Size(115, 14)
        Me.FichDis.TabIndex = 1
        Me.FichDis.Text = "No selected file..."
        Me.FichDis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Count
        '
        Me.Count.AutoSize = True
        Me.Count.ForeColor = System.Drawing.Color.Red
        Me.Count.Location = New System.Drawing.Point(82, 142)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(62, 12)
        Me.Count.TabIndex = 2
        Me.Count.Text = "Waiting..."
        '
        'GB_CommonOpt
        '
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox4)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox2)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox1)
        Me.GB_CommonOpt.Controls.Add(Me.Multi_All)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox10)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox9)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox8)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox3)
        Me.GB_CommonOpt.Enabled = False
        Me.GB_CommonOpt.Location = New System.Drawing.Point(3, 30)
        Me.GB_CommonOpt.Name = "GB_CommonOpt"
        Me.GB_CommonOpt.Size = New System.Drawing.Size(404, 582)
        Me.GB_CommonOpt.TabIndex = 1
        Me.GB_CommonOpt.TabStop = False
        Me.GB_CommonOpt.Text = "Common Options"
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
        Me.GroupBox4.Location = New System.Drawing.Point(7, 117)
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Select_Ind)
        Me.GroupBox2.Controls.Add(Me.Ind_Sel)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 60)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(389, 53)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Accessions selection"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Excl_Mono_sites)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 359)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(389, 34)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mono allelic sites"
        '
        'Excl_Mono_sites
        '
        Me.Excl_Mono_sites.Location = New System.Drawing.Point(8, 16)
        Me.Excl_Mono_sites.Name = "Excl_Mono_sites"
        Me.Excl_Mono_sites.Size = New System.Drawing.Size(365, 16)
        Me.Excl_Mono_sites.TabIndex = 0
        Me.Excl_Mono_sites.Text = "Exclude mono allelic sites"
        Me.Excl_Mono_sites.UseVisualStyleBackColor = True
        '
        'Multi_All
        '
        Me.Multi_All.Controls.Add(Me.M_All_Global)
        Me.Multi_All.Controls.Add(Me.M_All_Local)
        Me.Multi_All.Controls.Add(Me.M_All_All)
        Me.Multi_All.Location = New System.Drawing.Point(6, 400)
        Me.Multi_All.Name = "Multi_All"
        Me.Multi_All.Size = New System.Drawing.Size(389, 111)
        Me.Multi_All.TabIndex = 7
        Me.Multi_All.TabStop = False
        Me.Multi_All.Text = "Multi allelic sites"
        '
        'M_All_Global
        '
        Me.M_All_Global.Location = New System.Drawing.Point(9, 64)
        Me.M_All_Global.Name = "M_All_Global"
        Me.M_All_Global.Size = New System.Drawing.Size(377, 32)
        Me.M_All_Global.TabIndex = 2
        Me.M_All_Global.Text = "Exclude for all accessions the sites for which more than two alleles are present " & _
            "among these accessions"
        Me.M_All_Global.UseVisualStyleBackColor = True
        '
        'M_All_Local
        '
        Me.M_All_Local.Location = New System.Drawing.Point(9, 34)
        Me.M_All_Local.Name = "M_All_Local"
        Me.M_All_Local.Size = New System.Drawing.Size(377, 32)
        Me.M_All_Local.TabIndex = 1
        Me.M_All_Local.Text = "Exclude, for an accession, the sites which are tri or tetraallelic for this acces" & _
            "sion"
        Me.M_All_Local.UseVisualStyleBackColor = True
        '
        'M_All_All
        '
        Me.M_All_All.AutoSize = True
        Me.M_All_All.Checked = True
        Me.M_All_All.Location = New System.Drawing.Point(9, 17)
        Me.M_All_All.Name = "M_All_All"
        Me.M_All_All.Size = New System.Drawing.Size(279, 16)
        Me.M_All_All.TabIndex = 0
        Me.M_All_All.TabStop = True
        Me.M_All_All.Text = "All sites are kept (even tri or tetra allelic)"
        Me.M_All_All.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label1)
        Me.GroupBox10.Controls.Add(Me.Unit_Percent)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 516)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(389, 56)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Site selection"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Min number of accessions present to keep a site"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Unit_Percent
        '
        Me.Unit_Percent.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Unit_Percent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Unit_Percent.FormattingEnabled = True
        Me.Unit_Percent.Location = New System.Drawing.Point(304, 20)
        Me.Unit_Percent.Name = "Unit_Percent"
        Me.Unit_Percent.Size = New System.Drawing.Size(65, 20)
        Me.Unit_Percent.TabIndex = 1
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.Allel_Percent)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.Al_Nb_Elim)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 223)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(389, 69)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Minor Allele"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(251, 33)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Min number of accessions to keep an allele"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Allel_Percent
        '
        Me.Allel_Percent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Allel_Percent.FormattingEnabled = True
        Me.Allel_Percent.Location = New System.Drawing.Point(267, 40)
        Me.Allel_Percent.Name = "Allel_Percent"
        Me.Allel_Percent.Size = New System.Drawing.Size(65, 20)
        Me.Allel_Percent.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(10, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(249, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Min depth % to keep an allele"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.CBox_High_Deep)
        Me.GroupBox3.Controls.Add(Me.CBox_Low_Deep)
        Me.GroupBox3.Controls.Add(Me.High_Deep)
        Me.GroupBox3.Controls.Add(Me.Low_Deep)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 295)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(389, 60)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Depth filters"
        '
        'CBox_High_Deep
        '
        Me.CBox_High_Deep.Location = New System.Drawing.Point(8, 37)
        Me.CBox_High_Deep.Name = "CBox_High_Deep"
        Me.CBox_High_Deep.Size = New System.Drawing.Size(210, 16)
        Me.CBox_High_Deep.TabIndex = 2
        Me.CBox_High_Deep.Text = "Max depth (included)"
        Me.CBox_High_Deep.UseVisualStyleBackColor = True
        '
        'CBox_Low_Deep
        '
        Me.CBox_Low_Deep.Location = New System.Drawing.Point(8, 15)
        Me.CBox_Low_Deep.Name = "CBox_Low_Deep"
        Me.CBox_Low_Deep.Size = New System.Drawing.Size(210, 16)
        Me.CBox_Low_Deep.TabIndex = 0
        Me.CBox_Low_Deep.Text = "Min depth (included)"
        Me.CBox_Low_Deep.UseVisualStyleBackColor = True
        '
        'High_Deep
        '
        Me.High_Deep.AllowPromptAsInput = False
        Me.High_Deep.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.High_Deep.Enabled = False
        Me.High_Deep.Location = New System.Drawing.Point(265, 35)
        Me.High_Deep.Name = "High_Deep"
        Me.High_Deep.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.High_Deep.Size = New System.Drawing.Size(80, 20)
        Me.High_Deep.TabIndex = 3
        Me.High_Deep.Text = "0"
        Me.High_Deep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Low_Deep
        '
        Me.Low_Deep.AllowPromptAsInput = False
        Me.Low_Deep.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.Low_Deep.Enabled = False
        Me.Low_Deep.Location = New System.Drawing.Point(265, 13)
        Me.Low_Deep.Name = "Low_Deep"
        Me.Low_Deep.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.Low_Deep.Size = New System.Drawing.Size(80, 20)
        Me.Low_Deep.TabIndex = 1
        Me.Low_Deep.Text = "0"
        Me.Low_Deep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GB_Wind
        '
        Me.GB_Wind.Controls.Add(Me.Error_Rate)
        Me.GB_Wind.Controls.Add(Me.Label3)
        Me.GB_Wind.Controls.Add(Me.GB_Size)
        Me.GB_Wind.Controls.Add(Me.AF_Density)
        Me.GB_Wind.Enabled = False
        Me.GB_Wind.Location = New System.Drawing.Point(417, 119)
        Me.GB_Wind.Name = "GB_Wind"
        Me.GB_Wind.Size = New System.Drawing.Size(267, 276)
        Me.GB_Wind.TabIndex = 3
        Me.GB_Wind.TabStop = False
        Me.GB_Wind.Text = "Exploration by windows"
        '
        'Error_Rate
        '
        Me.Error_Rate.Controls.Add(Me.SS6)
        Me.Error_Rate.Controls.Add(Me.SS5)
        Me.Error_Rate.Controls.Add(Me.SS4)
        Me.Error_Rate.Controls.Add(Me.SS3)
        Me.Error_Rate.Controls.Add(Me.SS2)
        Me.Error_Rate.Controls.Add(Me.SS1)
        Me.Error_Rate.Controls.Add(Me.SS0)
        Me.Error_Rate.Controls.Add(Me.ER)
        Me.Error_Rate.Location = New System.Drawing.Point(10, 87)
        Me.Error_Rate.Name = "Error_Rate"
        Me.Error_Rate.Size = New System.Drawing.Size(251, 119)
        Me.Error_Rate.TabIndex = 10
        Me.Error_Rate.TabStop = False
        Me.Error_Rate.Text = "Error rate"
        '
        'SS6
        '
        Me.SS6.Location = New System.Drawing.Point(151, 101)
        Me.SS6.Name = "SS6"
        Me.SS6.Size = New System.Drawing.Size(78, 15)
        Me.SS6.TabIndex = 4
        Me.SS6.Text = "1.000"
        Me.SS6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SS5
        '
        Me.SS5.Location = New System.Drawing.Point(151, 86)
        Me.SS5.Name = "SS5"
        Me.SS5.Size = New System.Drawing.Size(78, 15)
        Me.SS5.TabIndex = 4
        Me.SS5.Text = "0.919"
        Me.SS5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SS4
        '
        Me.SS4.Location = New System.Drawing.Point(151, 71)
        Me.SS4.Name = "SS4"
        Me.SS4.Size = New System.Drawing.Size(78, 15)
        Me.SS4.TabIndex = 4
        Me.SS4.Text = "0.901"
        Me.SS4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SS3
        '
        Me.SS3.Location = New System.Drawing.Point(151, 56)
        Me.SS3.Name = "SS3"
        Me.SS3.Size = New System.Drawing.Size(78, 15)
        Me.SS3.TabIndex = 4
        Me.SS3.Text = "0.702"
        Me.SS3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SS2
        '
        Me.SS2.Location = New System.Drawing.Point(151, 41)
        Me.SS2.Name = "SS2"
        Me.SS2.Size = New System.Drawing.Size(78, 15)
        Me.SS2.TabIndex = 4
        Me.SS2.Text = "0.629"
        Me.SS2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SS1
        '
        Me.SS1.Location = New System.Drawing.Point(151, 26)
        Me.SS1.Name = "SS1"
        Me.SS1.Size = New System.Drawing.Size(78, 15)
        Me.SS1.TabIndex = 4
        Me.SS1.Text = "0.583"
        Me.SS1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SS0
        '
        Me.SS0.Location = New System.Drawing.Point(151, 11)
        Me.SS0.Name = "SS0"
        Me.SS0.Size = New System.Drawing.Size(78, 15)
        Me.SS0.TabIndex = 4
        Me.SS0.Text = "0.500"
        Me.SS0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ER
        '
        Me.ER.AllowPromptAsInput = False
        Me.ER.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.ER.Location = New System.Drawing.Point(8, 34)
        Me.ER.Name = "ER"
        Me.ER.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.ER.Size = New System.Drawing.Size(66, 20)
        Me.ER.TabIndex = 3
        Me.ER.Text = "0.01"
        Me.ER.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 209)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(245, 60)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "- Depth" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Alleles number counts" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Ploidy ratio:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "     * Homo / Het" & _
            "0.5 / Het0.66 / Het0.75" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "     * Estimated ploidy"
        '
        'GB_Size
        '
        Me.GB_Size.Controls.Add(Me.W_SNP)
        Me.GB_Size.Controls.Add(Me.W_KB)
        Me.GB_Size.Controls.Add(Me.Label2)
        Me.GB_Size.Controls.Add(Me.W_Step)
        Me.GB_Size.Controls.Add(Me.W_Size)
        Me.GB_Size.Location = New System.Drawing.Point(7, 14)
        Me.GB_Size.Name = "GB_Size"
        Me.GB_Size.Size = New System.Drawing.Size(212, 68)
        Me.GB_Size.TabIndex = 8
        Me.GB_Size.TabStop = False
        Me.GB_Size.Text = "Size"
        '
        'W_SNP
        '
        Me.W_SNP.AutoSize = True
        Me.W_SNP.Location = New System.Drawing.Point(7, 30)
        Me.W_SNP.Name = "W_SNP"
        Me.W_SNP.Size = New System.Drawing.Size(107, 16)
        Me.W_SNP.TabIndex = 1
        Me.W_SNP.Text = "In SNP number"
        Me.W_SNP.UseVisualStyleBackColor = True
        '
        'W_KB
        '
        Me.W_KB.AutoSize = True
        Me.W_KB.Checked = True
        Me.W_KB.Location = New System.Drawing.Point(8, 13)
        Me.W_KB.Name = "W_KB"
        Me.W_KB.Size = New System.Drawing.Size(53, 16)
        Me.W_KB.TabIndex = 0
        Me.W_KB.TabStop = True
        Me.W_KB.Text = "In kb"
        Me.W_KB.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(9, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Overlap %"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'W_Step
        '
        Me.W_Step.AllowPromptAsInput = False
        Me.W_Step.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.W_Step.Location = New System.Drawing.Point(150, 44)
        Me.W_Step.Name = "W_Step"
        Me.W_Step.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.W_Step.Size = New System.Drawing.Size(49, 20)
        Me.W_Step.TabIndex = 3
        Me.W_Step.Text = "0"
        Me.W_Step.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'W_Size
        '
        Me.W_Size.AllowPromptAsInput = False
        Me.W_Size.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.W_Size.Location = New System.Drawing.Point(150, 18)
        Me.W_Size.Name = "W_Size"
        Me.W_Size.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.W_Size.Size = New System.Drawing.Size(49, 20)
        Me.W_Size.TabIndex = 1
        Me.W_Size.Text = "100"
        Me.W_Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AF_Density
        '
        Me.AF_Density.Location = New System.Drawing.Point(9, 60)
        Me.AF_Density.Name = "AF_Density"
        Me.AF_Density.Size = New System.Drawing.Size(197, 16)
        Me.AF_Density.TabIndex = 4
        Me.AF_Density.Text = "Density"
        Me.AF_Density.UseVisualStyleBackColor = True
        '
        'GB_Distr
        '
        Me.GB_Distr.Controls.Add(Me.NB_Cl_Dp)
        Me.GB_Distr.Controls.Add(Me.A_Ploidy_Distr)
        Me.GB_Distr.Controls.Add(Me.A_Depth_Distr)
        Me.GB_Distr.Controls.Add(Me.NB_Cl_Pl)
        Me.GB_Distr.Controls.Add(Me.Label5)
        Me.GB_Distr.Enabled = False
        Me.GB_Distr.Location = New System.Drawing.Point(417, 32)
        Me.GB_Distr.Name = "GB_Distr"
        Me.GB_Distr.Size = New System.Drawing.Size(267, 82)
        Me.GB_Distr.TabIndex = 2
        Me.GB_Distr.TabStop = False
        Me.GB_Distr.Text = "Distributions by CHR-Acc"
        '
        'NB_Cl_Dp
        '
        Me.NB_Cl_Dp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NB_Cl_Dp.FormattingEnabled = True
        Me.NB_Cl_Dp.Items.AddRange(New Object() {"5", "10", "20", "25", "50", "All"})
        Me.NB_Cl_Dp.Location = New System.Drawing.Point(175, 32)
        Me.NB_Cl_Dp.Name = "NB_Cl_Dp"
        Me.NB_Cl_Dp.Size = New System.Drawing.Size(65, 20)
        Me.NB_Cl_Dp.TabIndex = 4
        Me.NB_Cl_Dp.Visible = False
        '
        'A_Ploidy_Distr
        '
        Me.A_Ploidy_Distr.Location = New System.Drawing.Point(9, 57)
        Me.A_Ploidy_Distr.Name = "A_Ploidy_Distr"
        Me.A_Ploidy_Distr.Size = New System.Drawing.Size(160, 16)
        Me.A_Ploidy_Distr.TabIndex = 1
        Me.A_Ploidy_Distr.Text = "Ploidy ratio"
        Me.A_Ploidy_Distr.UseVisualStyleBackColor = True
        '
        'A_Depth_Distr
        '
        Me.A_Depth_Distr.Location = New System.Drawing.Point(9, 34)
        Me.A_Depth_Distr.Name = "A_Depth_Distr"
        Me.A_Depth_Distr.Size = New System.Drawing.Size(146, 16)
        Me.A_Depth_Distr.TabIndex = 0
        Me.A_Depth_Distr.Text = "Depth"
        Me.A_Depth_Distr.UseVisualStyleBackColor = True
        '
        'NB_Cl_Pl
        '
        Me.NB_Cl_Pl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NB_Cl_Pl.FormattingEnabled = True
        Me.NB_Cl_Pl.Items.AddRange(New Object() {"5", "10", "20", "25", "50", "All"})
        Me.NB_Cl_Pl.Location = New System.Drawing.Point(175, 55)
        Me.NB_Cl_Pl.Name = "NB_Cl_Pl"
        Me.NB_Cl_Pl.Size = New System.Drawing.Size(65, 20)
        Me.NB_Cl_Pl.TabIndex = 3
        Me.NB_Cl_Pl.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(175, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(70, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "NB Class"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GB_Run
        '
        Me.GB_Run.Controls.Add(Me.Run_Procs)
        Me.GB_Run.Controls.Add(Me.RD_Stats)
        Me.GB_Run.Controls.Add(Me.RW_Stats)
        Me.GB_Run.Controls.Add(Me.RG_Stats)
        Me.GB_Run.Controls.Add(Me.Count)
        Me.GB_Run.Enabled = False
        Me.GB_Run.Location = New System.Drawing.Point(417, 401)
        Me.GB_Run.Name = "GB_Run"
        Me.GB_Run.Size = New System.Drawing.Size(267, 164)
        Me.GB_Run.TabIndex = 4
        Me.GB_Run.TabStop = False
        Me.GB_Run.Text = "Select procedures to run:"
        '
        'RD_Stats
        '
        Me.RD_Stats.Location = New System.Drawing.Point(9, 44)
        Me.RD_Stats.Name = "RD_Stats"
        Me.RD_Stats.Size = New System.Drawing.Size(238, 20)
        Me.RD_Stats.TabIndex = 1
        Me.RD_Stats.Text = "Distributions by CHR-Acc"
        Me.RD_Stats.UseVisualStyleBackColor = True
        '
        'RW_Stats
        '
        Me.RW_Stats.Location = New System.Drawing.Point(9, 78)
        Me.RW_Stats.Name = "RW_Stats"
        Me.RW_Stats.Size = New System.Drawing.Size(238, 20)
        Me.RW_Stats.TabIndex = 2
        Me.RW_Stats.Text = "Exploration by windows"
        Me.RW_Stats.UseVisualStyleBackColor = True
        '
        'RG_Stats
        '
        Me.RG_Stats.Location = New System.Drawing.Point(9, 16)
        Me.RG_Stats.Name = "RG_Stats"
        Me.RG_Stats.Size = New System.Drawing.Size(238, 20)
        Me.RG_Stats.TabIndex = 0
        Me.RG_Stats.Text = "Global Stats"
        Me.RG_Stats.UseVisualStyleBackColor = True
        '
        'VCF_Stats
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(711, 613)
        Me.Controls.Add(Me.GB_Run)
        Me.Controls.Add(Me.GB_Distr)
        Me.Controls.Add(Me.GB_Wind)
        Me.Controls.Add(Me.GB_CommonOpt)
        Me.Controls.Add(Me.Input_File)
        Me.Controls.Add(Me.FichDis)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(290, 123)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VCF_Stats"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "VCF file Exploration"
        Me.GB_CommonOpt.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Multi_All.ResumeLayout(False)
        Me.Multi_All.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GB_Wind.ResumeLayout(False)
        Me.GB_Wind.PerformLayout()
        Me.Error_Rate.ResumeLayout(False)
        Me.Error_Rate.PerformLayout()
        Me.GB_Size.ResumeLayout(False)
        Me.GB_Size.PerformLayout()
        Me.GB_Distr.ResumeLayout(False)
        Me.GB_Run.ResumeLayout(False)
        Me.GB_Run.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
