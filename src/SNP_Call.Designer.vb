<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_Call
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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Public WithEvents Input_File As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Select_Ind = New System.Windows.Forms.Button()
        Me.Ind_Sel = New System.Windows.Forms.Label()
        Me.Run_Procs = New System.Windows.Forms.Button()
        Me.Al_Nb_Elim = New System.Windows.Forms.MaskedTextBox()
        Me.V_QD = New System.Windows.Forms.MaskedTextBox()
        Me.V_FS = New System.Windows.Forms.MaskedTextBox()
        Me.V_SOR = New System.Windows.Forms.MaskedTextBox()
        Me.V_MQ = New System.Windows.Forms.MaskedTextBox()
        Me.Info_Stats = New System.Windows.Forms.Button()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.File_VCF = New System.Windows.Forms.Label()
        Me.Count = New System.Windows.Forms.Label()
        Me.GB_CommonOpt = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.F_MQ = New System.Windows.Forms.CheckBox()
        Me.F_SOR = New System.Windows.Forms.CheckBox()
        Me.F_FS = New System.Windows.Forms.CheckBox()
        Me.F_QD = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Excl_Mono_sites = New System.Windows.Forms.CheckBox()
        Me.Multi_All = New System.Windows.Forms.GroupBox()
        Me.M_All_Global = New System.Windows.Forms.RadioButton()
        Me.M_All_Local = New System.Windows.Forms.RadioButton()
        Me.M_All_All = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Unit_Percent = New System.Windows.Forms.ComboBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Allel_Percent = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Incl_chr = New System.Windows.Forms.CheckBox()
        Me.Incl_Mito = New System.Windows.Forms.CheckBox()
        Me.Incl_Chloro = New System.Windows.Forms.CheckBox()
        Me.Incl_0 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CBox_High_Deep = New System.Windows.Forms.CheckBox()
        Me.CBox_Low_Deep = New System.Windows.Forms.CheckBox()
        Me.High_Deep = New System.Windows.Forms.MaskedTextBox()
        Me.Low_Deep = New System.Windows.Forms.MaskedTextBox()
        Me.Sel_ACC = New System.Windows.Forms.GroupBox()
        Me.GB_Run = New System.Windows.Forms.GroupBox()
        Me.GT_and_File = New System.Windows.Forms.RadioButton()
        Me.GT_Only = New System.Windows.Forms.RadioButton()
        Me.Output_File = New System.Windows.Forms.Button()
        Me.File_SNP = New System.Windows.Forms.Label()
        Me.File_PLC = New System.Windows.Forms.Label()
        Me.PLC_File = New System.Windows.Forms.Button()
        Me.LST = New System.Windows.Forms.ListView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Valid_Only = New System.Windows.Forms.CheckBox()
        Me.GB_CommonOpt.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Multi_All.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Sel_ACC.SuspendLayout()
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
        Me.Run_Procs.Location = New System.Drawing.Point(42, 176)
        Me.Run_Procs.Name = "Run_Procs"
        Me.Run_Procs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_Procs.Size = New System.Drawing.Size(174, 25)
        Me.Run_Procs.TabIndex = 3
        Me.Run_Procs.Text = "Run !"
        Me.ToolTip1.SetToolTip(Me.Run_Procs, "Run exploration procedure")
        Me.Run_Procs.UseVisualStyleBackColor = True
        '
        'Al_Nb_Elim
        '
        Me.Al_Nb_Elim.AllowPromptAsInput = False
        Me.Al_Nb_Elim.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.Al_Nb_Elim.Location = New System.Drawing.Point(333, 12)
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
        Me.V_QD.Location = New System.Drawing.Point(333, 17)
        Me.V_QD.Name = "V_QD"
        Me.V_QD.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.V_QD.Size = New System.Drawing.Size(38, 20)
        Me.V_QD.TabIndex = 6
        Me.V_QD.Text = "2"
        Me.V_QD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.V_QD, "Enter value between 0 and 10")
        '
        'V_FS
        '
        Me.V_FS.AllowPromptAsInput = False
        Me.V_FS.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.V_FS.Location = New System.Drawing.Point(333, 37)
        Me.V_FS.Name = "V_FS"
        Me.V_FS.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.V_FS.Size = New System.Drawing.Size(38, 20)
        Me.V_FS.TabIndex = 7
        Me.V_FS.Text = "60"
        Me.V_FS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.V_FS, "Enter value between 0 and 10")
        '
        'V_SOR
        '
        Me.V_SOR.AllowPromptAsInput = False
        Me.V_SOR.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.V_SOR.Location = New System.Drawing.Point(333, 58)
        Me.V_SOR.Name = "V_SOR"
        Me.V_SOR.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.V_SOR.Size = New System.Drawing.Size(38, 20)
        Me.V_SOR.TabIndex = 8
        Me.V_SOR.Text = "3"
        Me.V_SOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.V_SOR, "Enter value between 0 and 10")
        '
        'V_MQ
        '
        Me.V_MQ.AllowPromptAsInput = False
        Me.V_MQ.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.V_MQ.Location = New System.Drawing.Point(333, 78)
        Me.V_MQ.Name = "V_MQ"
        Me.V_MQ.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.V_MQ.Size = New System.Drawing.Size(38, 20)
        Me.V_MQ.TabIndex = 9
        Me.V_MQ.Text = "40"
        Me.V_MQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.V_MQ, "Enter value between 0 and 10")
        '
        'Info_Stats
        '
        Me.Info_Stats.Image = My.Resources.Images_24x24.Info_New
        Me.Info_Stats.Location = New System.Drawing.Point(167, 37)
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
        Me.Count.Location = New System.Drawing.Point(12, 206)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(245, 55)
        Me.Count.TabIndex = 2
        Me.Count.Text = "Waiting..."
        Me.Count.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GB_CommonOpt
        '
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox4)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox1)
        Me.GB_CommonOpt.Controls.Add(Me.Multi_All)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox10)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox9)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox8)
        Me.GB_CommonOpt.Controls.Add(Me.GroupBox3)
        Me.GB_CommonOpt.Enabled = False
        Me.GB_CommonOpt.Location = New System.Drawing.Point(3, 138)
        Me.GB_CommonOpt.Name = "GB_CommonOpt"
        Me.GB_CommonOpt.Size = New System.Drawing.Size(404, 493)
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
        Me.GroupBox4.Location = New System.Drawing.Point(7, 62)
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Excl_Mono_sites)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 298)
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
        Me.Multi_All.Location = New System.Drawing.Point(6, 336)
        Me.Multi_All.Name = "Multi_All"
        Me.Multi_All.Size = New System.Drawing.Size(389, 99)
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
        Me.GroupBox10.Location = New System.Drawing.Point(6, 437)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(389, 50)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Site selection"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Min number of accessions present to keep a site"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Unit_Percent
        '
        Me.Unit_Percent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Unit_Percent.FormattingEnabled = True
        Me.Unit_Percent.Location = New System.Drawing.Point(306, 20)
        Me.Unit_Percent.Name = "Unit_Percent"
        Me.Unit_Percent.Size = New System.Drawing.Size(65, 20)
        Me.Unit_Percent.TabIndex = 1
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Controls.Add(Me.Allel_Percent)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.Al_Nb_Elim)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 168)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(389, 59)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Minor Allele"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(267, 12)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Min number of accessions to keep an allele"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Allel_Percent
        '
        Me.Allel_Percent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Allel_Percent.FormattingEnabled = True
        Me.Allel_Percent.Location = New System.Drawing.Point(306, 33)
        Me.Allel_Percent.Name = "Allel_Percent"
        Me.Allel_Percent.Size = New System.Drawing.Size(65, 20)
        Me.Allel_Percent.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(10, 16)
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
        Me.GroupBox3.Location = New System.Drawing.Point(6, 233)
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
        Me.High_Deep.Location = New System.Drawing.Point(291, 35)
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
        Me.Low_Deep.Location = New System.Drawing.Point(291, 13)
        Me.Low_Deep.Name = "Low_Deep"
        Me.Low_Deep.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.Low_Deep.Size = New System.Drawing.Size(80, 20)
        Me.Low_Deep.TabIndex = 1
        Me.Low_Deep.Text = "0"
        Me.Low_Deep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Sel_ACC
        '
        Me.Sel_ACC.Controls.Add(Me.Select_Ind)
        Me.Sel_ACC.Controls.Add(Me.Ind_Sel)
        Me.Sel_ACC.Enabled = False
        Me.Sel_ACC.Location = New System.Drawing.Point(6, 79)
        Me.Sel_ACC.Name = "Sel_ACC"
        Me.Sel_ACC.Size = New System.Drawing.Size(389, 53)
        Me.Sel_ACC.TabIndex = 9
        Me.Sel_ACC.TabStop = False
        Me.Sel_ACC.Text = "Accessions selection"
        '
        'GB_Run
        '
        Me.GB_Run.Controls.Add(Me.Valid_Only)
        Me.GB_Run.Controls.Add(Me.GT_and_File)
        Me.GB_Run.Controls.Add(Me.GT_Only)
        Me.GB_Run.Controls.Add(Me.Run_Procs)
        Me.GB_Run.Controls.Add(Me.Count)
        Me.GB_Run.Controls.Add(Me.Output_File)
        Me.GB_Run.Controls.Add(Me.File_SNP)
        Me.GB_Run.Enabled = False
        Me.GB_Run.Location = New System.Drawing.Point(424, 96)
        Me.GB_Run.Name = "GB_Run"
        Me.GB_Run.Size = New System.Drawing.Size(267, 306)
        Me.GB_Run.TabIndex = 4
        Me.GB_Run.TabStop = False
        Me.GB_Run.Text = "Genotype file options"
        '
        'GT_and_File
        '
        Me.GT_and_File.AutoSize = True
        Me.GT_and_File.Checked = True
        Me.GT_and_File.Location = New System.Drawing.Point(11, 53)
        Me.GT_and_File.Name = "GT_and_File"
        Me.GT_and_File.Size = New System.Drawing.Size(236, 16)
        Me.GT_and_File.TabIndex = 5
        Me.GT_and_File.TabStop = True
        Me.GT_and_File.Text = "Initial file + genotype informations"
        Me.GT_and_File.UseVisualStyleBackColor = True
        '
        'GT_Only
        '
        Me.GT_Only.AutoSize = True
        Me.GT_Only.Location = New System.Drawing.Point(12, 27)
        Me.GT_Only.Name = "GT_Only"
        Me.GT_Only.Size = New System.Drawing.Size(193, 16)
        Me.GT_Only.TabIndex = 4
        Me.GT_Only.Text = "Only genotype informations"
        Me.GT_Only.UseVisualStyleBackColor = True
        '
        'Output_File
        '
        Me.Output_File.AutoSize = True
        Me.Output_File.BackColor = System.Drawing.SystemColors.Control
        Me.Output_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Output_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Output_File.Location = New System.Drawing.Point(12, 122)
        Me.Output_File.Name = "Output_File"
        Me.Output_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Output_File.Size = New System.Drawing.Size(158, 25)
        Me.Output_File.TabIndex = 0
        Me.Output_File.Text = "Save genotype file as..."
        Me.Output_File.UseVisualStyleBackColor = True
        '
        'File_SNP
        '
        Me.File_SNP.AutoSize = True
        Me.File_SNP.BackColor = System.Drawing.SystemColors.Control
        Me.File_SNP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.File_SNP.Cursor = System.Windows.Forms.Cursors.Default
        Me.File_SNP.ForeColor = System.Drawing.Color.Blue
        Me.File_SNP.Location = New System.Drawing.Point(12, 151)
        Me.File_SNP.Name = "File_SNP"
        Me.File_SNP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.File_SNP.Size = New System.Drawing.Size(115, 14)
        Me.File_SNP.TabIndex = 1
        Me.File_SNP.Text = "No selected file..."
        Me.File_SNP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'File_PLC
        '
        Me.File_PLC.AutoSize = True
        Me.File_PLC.BackColor = System.Drawing.SystemColors.Control
        Me.File_PLC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.File_PLC.Cursor = System.Windows.Forms.Cursors.Default
        Me.File_PLC.ForeColor = System.Drawing.Color.Blue
        Me.File_PLC.Location = New System.Drawing.Point(217, 46)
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
        'LST
        '
        Me.LST.Location = New System.Drawing.Point(436, 408)
        Me.LST.Name = "LST"
        Me.LST.Size = New System.Drawing.Size(234, 167)
        Me.LST.TabIndex = 50
        Me.LST.UseCompatibleStateImageBehavior = False
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(425, 406)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(266, 193)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Warnings about the new VCF file..." & vbCrLf & vbCrLf & vbCrLf & "Only Nuclear data will be recorded !" & _
    vbCrLf & vbCrLf & vbCrLf & "All previous genotype information will cleared !"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Valid_Only
        '
        Me.Valid_Only.AutoSize = True
        Me.Valid_Only.Location = New System.Drawing.Point(14, 80)
        Me.Valid_Only.Name = "Valid_Only"
        Me.Valid_Only.Size = New System.Drawing.Size(192, 16)
        Me.Valid_Only.TabIndex = 6
        Me.Valid_Only.Text = "Record only valid positions"
        Me.Valid_Only.UseVisualStyleBackColor = True
        '
        'SNP_Call
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(711, 630)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LST)
        Me.Controls.Add(Me.Info_Stats)
        Me.Controls.Add(Me.Sel_ACC)
        Me.Controls.Add(Me.PLC_File)
        Me.Controls.Add(Me.File_PLC)
        Me.Controls.Add(Me.GB_Run)
        Me.Controls.Add(Me.GB_CommonOpt)
        Me.Controls.Add(Me.Input_File)
        Me.Controls.Add(Me.File_VCF)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(290, 123)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SNP_Call"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SNP Calling"
        Me.GB_CommonOpt.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Multi_All.ResumeLayout(False)
        Me.Multi_All.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Sel_ACC.ResumeLayout(False)
        Me.Sel_ACC.PerformLayout()
        Me.GB_Run.ResumeLayout(False)
        Me.GB_Run.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents File_VCF As System.Windows.Forms.Label
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents GB_CommonOpt As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Unit_Percent As System.Windows.Forms.ComboBox
    Public WithEvents Select_Ind As System.Windows.Forms.Button
    Public WithEvents Ind_Sel As System.Windows.Forms.Label
    Public WithEvents Low_Deep As System.Windows.Forms.MaskedTextBox
    Public WithEvents High_Deep As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CBox_High_Deep As System.Windows.Forms.CheckBox
    Friend WithEvents CBox_Low_Deep As System.Windows.Forms.CheckBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Al_Nb_Elim As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Incl_Mito As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_Chloro As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_0 As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_chr As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents GB_Run As System.Windows.Forms.GroupBox
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Multi_All As System.Windows.Forms.GroupBox
    Friend WithEvents M_All_Local As System.Windows.Forms.RadioButton
    Friend WithEvents M_All_All As System.Windows.Forms.RadioButton
    Friend WithEvents M_All_Global As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Excl_Mono_sites As System.Windows.Forms.CheckBox
    Friend WithEvents Sel_ACC As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents F_MQ As System.Windows.Forms.CheckBox
    Friend WithEvents F_SOR As System.Windows.Forms.CheckBox
    Friend WithEvents F_FS As System.Windows.Forms.CheckBox
    Friend WithEvents F_QD As System.Windows.Forms.CheckBox
    Public WithEvents V_MQ As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_SOR As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_FS As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_QD As System.Windows.Forms.MaskedTextBox
    Public WithEvents File_PLC As System.Windows.Forms.Label
    Public WithEvents File_SNP As System.Windows.Forms.Label
    Public WithEvents Output_File As System.Windows.Forms.Button
    Friend WithEvents GT_and_File As System.Windows.Forms.RadioButton
    Friend WithEvents GT_Only As System.Windows.Forms.RadioButton
    Public WithEvents PLC_File As System.Windows.Forms.Button
    Friend WithEvents Info_Stats As System.Windows.Forms.Button
    Friend WithEvents LST As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Allel_Percent As System.Windows.Forms.ComboBox
    Friend WithEvents Valid_Only As System.Windows.Forms.CheckBox
End Class
