<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ploid_Conf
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Save_Conf = New System.Windows.Forms.Button()
        Me.Al_Nb_Elim = New System.Windows.Forms.MaskedTextBox()
        Me.V_QD = New System.Windows.Forms.MaskedTextBox()
        Me.V_FS = New System.Windows.Forms.MaskedTextBox()
        Me.V_SOR = New System.Windows.Forms.MaskedTextBox()
        Me.V_MQ = New System.Windows.Forms.MaskedTextBox()
        Me.Info_Stats = New System.Windows.Forms.Button()
        Me.FichId = New System.Windows.Forms.Button()
        Me.ListVar = New System.Windows.Forms.ComboBox()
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
        Me.Conf_PL = New System.Windows.Forms.GroupBox()
        Me.Acc_Upd = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Pl_A = New System.Windows.Forms.ComboBox()
        Me.Unit_Box = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Var_Del = New System.Windows.Forms.Button()
        Me.Var_Upd = New System.Windows.Forms.Button()
        Me.Var_Add = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Pl_N = New System.Windows.Forms.ComboBox()
        Me.Pos = New System.Windows.Forms.MaskedTextBox()
        Me.TabMod = New System.Windows.Forms.ListView()
        Me.From = New System.Windows.Forms.ColumnHeader()
        Me.Ploidy = New System.Windows.Forms.ColumnHeader()
        Me.CHR_Upd = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Pl_ChrA = New System.Windows.Forms.ComboBox()
        Me.Chroms = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PF = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PD = New System.Windows.Forms.Label()
        Me.Units = New System.Windows.Forms.ComboBox()
        Me.FichIdent = New System.Windows.Forms.Label()
        Me.Window_File = New System.Windows.Forms.Button()
        Me.File_Window = New System.Windows.Forms.Label()
        Me.File_PLC = New System.Windows.Forms.Label()
        Me.PLC_File = New System.Windows.Forms.Button()
        Me.Def_Pl = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GB_CommonOpt.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Multi_All.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Conf_PL.SuspendLayout()
        Me.Unit_Box.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Save_Conf
        '
        Me.Save_Conf.AutoSize = True
        Me.Save_Conf.BackColor = System.Drawing.SystemColors.Control
        Me.Save_Conf.Cursor = System.Windows.Forms.Cursors.Default
        Me.Save_Conf.Enabled = False
        Me.Save_Conf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Save_Conf.Location = New System.Drawing.Point(12, 480)
        Me.Save_Conf.Name = "Save_Conf"
        Me.Save_Conf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Save_Conf.Size = New System.Drawing.Size(197, 25)
        Me.Save_Conf.TabIndex = 3
        Me.Save_Conf.Text = "Save ploidy configuration file"
        Me.ToolTip1.SetToolTip(Me.Save_Conf, "Run exploration procedure")
        Me.Save_Conf.UseVisualStyleBackColor = True
        '
        'Al_Nb_Elim
        '
        Me.Al_Nb_Elim.AllowPromptAsInput = False
        Me.Al_Nb_Elim.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.Al_Nb_Elim.Location = New System.Drawing.Point(323, 10)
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
        Me.V_QD.Location = New System.Drawing.Point(323, 17)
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
        Me.V_FS.Location = New System.Drawing.Point(323, 37)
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
        Me.V_SOR.Location = New System.Drawing.Point(323, 58)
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
        Me.V_MQ.Location = New System.Drawing.Point(323, 78)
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
        Me.Info_Stats.Location = New System.Drawing.Point(240, 31)
        Me.Info_Stats.Name = "Info_Stats"
        Me.Info_Stats.Size = New System.Drawing.Size(30, 30)
        Me.Info_Stats.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Info_Stats, "View info on input data file")
        Me.Info_Stats.UseVisualStyleBackColor = True
        '
        'FichId
        '
        Me.FichId.BackColor = System.Drawing.SystemColors.Control
        Me.FichId.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichId.Location = New System.Drawing.Point(8, 41)
        Me.FichId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.FichId.Name = "FichId"
        Me.FichId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichId.Size = New System.Drawing.Size(88, 25)
        Me.FichId.TabIndex = 37
        Me.FichId.Text = "Identifiers"
        Me.ToolTip1.SetToolTip(Me.FichId, "Select Identifier file")
        Me.FichId.UseVisualStyleBackColor = True
        '
        'ListVar
        '
        Me.ListVar.BackColor = System.Drawing.SystemColors.Window
        Me.ListVar.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListVar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListVar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListVar.Location = New System.Drawing.Point(102, 44)
        Me.ListVar.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ListVar.Name = "ListVar"
        Me.ListVar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListVar.Size = New System.Drawing.Size(178, 20)
        Me.ListVar.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.ListVar, "Select Identifier for units")
        Me.ListVar.Visible = False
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
        Me.GB_CommonOpt.Location = New System.Drawing.Point(3, 93)
        Me.GB_CommonOpt.Name = "GB_CommonOpt"
        Me.GB_CommonOpt.Size = New System.Drawing.Size(404, 511)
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
        Me.GroupBox4.Location = New System.Drawing.Point(7, 61)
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
        Me.GroupBox1.Location = New System.Drawing.Point(6, 302)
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
        Me.Multi_All.Location = New System.Drawing.Point(6, 339)
        Me.Multi_All.Name = "Multi_All"
        Me.Multi_All.Size = New System.Drawing.Size(389, 102)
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
        Me.M_All_Global.Text = "Exclude for all accessions the sites which are tri or tetraallelic for at least o" & _
    "ne accession"
        Me.M_All_Global.UseVisualStyleBackColor = True
        '
        'M_All_Local
        '
        Me.M_All_Local.Location = New System.Drawing.Point(9, 34)
        Me.M_All_Local.Name = "M_All_Local"
        Me.M_All_Local.Size = New System.Drawing.Size(377, 32)
        Me.M_All_Local.TabIndex = 1
        Me.M_All_Local.Text = "Exclude for an accession, the sites which are tri or tetraallelic for this access" & _
    "ion"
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
        Me.GroupBox10.Location = New System.Drawing.Point(6, 446)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(389, 56)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Site selection"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 15)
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
        Me.Unit_Percent.Location = New System.Drawing.Point(304, 20)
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
        Me.GroupBox9.Location = New System.Drawing.Point(7, 168)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(389, 64)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Minor Allele"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(267, 12)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Min number of accessions to keep an allele"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Allel_Percent
        '
        Me.Allel_Percent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Allel_Percent.FormattingEnabled = True
        Me.Allel_Percent.Location = New System.Drawing.Point(296, 36)
        Me.Allel_Percent.Name = "Allel_Percent"
        Me.Allel_Percent.Size = New System.Drawing.Size(65, 20)
        Me.Allel_Percent.TabIndex = 5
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
        Me.GroupBox3.Location = New System.Drawing.Point(6, 238)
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
        Me.High_Deep.Location = New System.Drawing.Point(281, 35)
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
        Me.Low_Deep.Location = New System.Drawing.Point(281, 13)
        Me.Low_Deep.Name = "Low_Deep"
        Me.Low_Deep.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.Low_Deep.Size = New System.Drawing.Size(80, 20)
        Me.Low_Deep.TabIndex = 1
        Me.Low_Deep.Text = "0"
        Me.Low_Deep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Conf_PL
        '
        Me.Conf_PL.Controls.Add(Me.ListVar)
        Me.Conf_PL.Controls.Add(Me.FichIdent)
        Me.Conf_PL.Controls.Add(Me.FichId)
        Me.Conf_PL.Controls.Add(Me.Acc_Upd)
        Me.Conf_PL.Controls.Add(Me.Label11)
        Me.Conf_PL.Controls.Add(Me.Pl_A)
        Me.Conf_PL.Controls.Add(Me.Unit_Box)
        Me.Conf_PL.Controls.Add(Me.Save_Conf)
        Me.Conf_PL.Controls.Add(Me.Units)
        Me.Conf_PL.Enabled = False
        Me.Conf_PL.Location = New System.Drawing.Point(424, 89)
        Me.Conf_PL.Name = "Conf_PL"
        Me.Conf_PL.Size = New System.Drawing.Size(414, 508)
        Me.Conf_PL.TabIndex = 4
        Me.Conf_PL.TabStop = False
        Me.Conf_PL.Text = "Ploidy configuration details"
        '
        'Acc_Upd
        '
        Me.Acc_Upd.Enabled = False
        Me.Acc_Upd.Location = New System.Drawing.Point(207, 82)
        Me.Acc_Upd.Name = "Acc_Upd"
        Me.Acc_Upd.Size = New System.Drawing.Size(183, 20)
        Me.Acc_Upd.TabIndex = 36
        Me.Acc_Upd.Text = "Update accession ploidy"
        Me.Acc_Upd.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(11, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(133, 30)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "Global Accession Ploidy"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pl_A
        '
        Me.Pl_A.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Pl_A.FormattingEnabled = True
        Me.Pl_A.Items.AddRange(New Object() {"2", "3", "4"})
        Me.Pl_A.Location = New System.Drawing.Point(150, 82)
        Me.Pl_A.Name = "Pl_A"
        Me.Pl_A.Size = New System.Drawing.Size(49, 20)
        Me.Pl_A.TabIndex = 34
        '
        'Unit_Box
        '
        Me.Unit_Box.Controls.Add(Me.GroupBox2)
        Me.Unit_Box.Controls.Add(Me.CHR_Upd)
        Me.Unit_Box.Controls.Add(Me.Label7)
        Me.Unit_Box.Controls.Add(Me.Pl_ChrA)
        Me.Unit_Box.Controls.Add(Me.Chroms)
        Me.Unit_Box.Controls.Add(Me.Label3)
        Me.Unit_Box.Controls.Add(Me.PF)
        Me.Unit_Box.Controls.Add(Me.Label8)
        Me.Unit_Box.Controls.Add(Me.Label5)
        Me.Unit_Box.Controls.Add(Me.Label6)
        Me.Unit_Box.Controls.Add(Me.PD)
        Me.Unit_Box.Location = New System.Drawing.Point(6, 120)
        Me.Unit_Box.Name = "Unit_Box"
        Me.Unit_Box.Size = New System.Drawing.Size(405, 350)
        Me.Unit_Box.TabIndex = 18
        Me.Unit_Box.TabStop = False
        Me.Unit_Box.Text = "Current accession"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.TabMod)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(382, 267)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ploydy variations"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Var_Del)
        Me.GroupBox5.Controls.Add(Me.Var_Upd)
        Me.GroupBox5.Controls.Add(Me.Var_Add)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Pl_N)
        Me.GroupBox5.Controls.Add(Me.Pos)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 158)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(365, 99)
        Me.GroupBox5.TabIndex = 34
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Position and ploidy variation"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(97, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 12)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "New ploidy"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Var_Del
        '
        Me.Var_Del.Enabled = False
        Me.Var_Del.Location = New System.Drawing.Point(179, 71)
        Me.Var_Del.Name = "Var_Del"
        Me.Var_Del.Size = New System.Drawing.Size(183, 20)
        Me.Var_Del.TabIndex = 33
        Me.Var_Del.Text = "Delete ploidy variation"
        Me.Var_Del.UseVisualStyleBackColor = True
        '
        'Var_Upd
        '
        Me.Var_Upd.Enabled = False
        Me.Var_Upd.Location = New System.Drawing.Point(179, 45)
        Me.Var_Upd.Name = "Var_Upd"
        Me.Var_Upd.Size = New System.Drawing.Size(183, 20)
        Me.Var_Upd.TabIndex = 33
        Me.Var_Upd.Text = "Update ploidy variation"
        Me.Var_Upd.UseVisualStyleBackColor = True
        '
        'Var_Add
        '
        Me.Var_Add.Enabled = False
        Me.Var_Add.Location = New System.Drawing.Point(179, 19)
        Me.Var_Add.Name = "Var_Add"
        Me.Var_Add.Size = New System.Drawing.Size(180, 20)
        Me.Var_Add.TabIndex = 33
        Me.Var_Add.Text = "Add new variation"
        Me.Var_Add.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Position"
        '
        'Pl_N
        '
        Me.Pl_N.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Pl_N.FormattingEnabled = True
        Me.Pl_N.Items.AddRange(New Object() {"2", "3", "4"})
        Me.Pl_N.Location = New System.Drawing.Point(115, 53)
        Me.Pl_N.Name = "Pl_N"
        Me.Pl_N.Size = New System.Drawing.Size(38, 20)
        Me.Pl_N.TabIndex = 32
        '
        'Pos
        '
        Me.Pos.AllowPromptAsInput = False
        Me.Pos.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.Pos.Location = New System.Drawing.Point(6, 53)
        Me.Pos.Name = "Pos"
        Me.Pos.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.Pos.Size = New System.Drawing.Size(94, 20)
        Me.Pos.TabIndex = 31
        Me.Pos.Text = "0"
        Me.Pos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabMod
        '
        Me.TabMod.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.From, Me.Ploidy})
        Me.TabMod.GridLines = True
        Me.TabMod.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.TabMod.HideSelection = False
        Me.TabMod.Location = New System.Drawing.Point(11, 23)
        Me.TabMod.MultiSelect = False
        Me.TabMod.Name = "TabMod"
        Me.TabMod.Size = New System.Drawing.Size(361, 128)
        Me.TabMod.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.TabMod.TabIndex = 0
        Me.TabMod.UseCompatibleStateImageBehavior = False
        Me.TabMod.View = System.Windows.Forms.View.Details
        '
        'From
        '
        Me.From.Text = "From"
        Me.From.Width = 200
        '
        'Ploidy
        '
        Me.Ploidy.Text = "New Ploidy"
        Me.Ploidy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ploidy.Width = 100
        '
        'CHR_Upd
        '
        Me.CHR_Upd.Enabled = False
        Me.CHR_Upd.Location = New System.Drawing.Point(206, 69)
        Me.CHR_Upd.Name = "CHR_Upd"
        Me.CHR_Upd.Size = New System.Drawing.Size(183, 20)
        Me.CHR_Upd.TabIndex = 33
        Me.CHR_Upd.Text = "Update chromosom ploidy"
        Me.CHR_Upd.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(139, 30)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Global Chromosom Ploidy"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Pl_ChrA
        '
        Me.Pl_ChrA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Pl_ChrA.FormattingEnabled = True
        Me.Pl_ChrA.Items.AddRange(New Object() {"2", "3", "4"})
        Me.Pl_ChrA.Location = New System.Drawing.Point(151, 55)
        Me.Pl_ChrA.Name = "Pl_ChrA"
        Me.Pl_ChrA.Size = New System.Drawing.Size(38, 20)
        Me.Pl_ChrA.TabIndex = 18
        '
        'Chroms
        '
        Me.Chroms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Chroms.FormattingEnabled = True
        Me.Chroms.Location = New System.Drawing.Point(6, 29)
        Me.Chroms.MaxDropDownItems = 15
        Me.Chroms.Name = "Chroms"
        Me.Chroms.Size = New System.Drawing.Size(190, 20)
        Me.Chroms.Sorted = True
        Me.Chroms.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Chromosoms"
        '
        'PF
        '
        Me.PF.AutoSize = True
        Me.PF.ForeColor = System.Drawing.Color.Blue
        Me.PF.Location = New System.Drawing.Point(310, 34)
        Me.PF.Name = "PF"
        Me.PF.Size = New System.Drawing.Size(27, 12)
        Me.PF.TabIndex = 1
        Me.PF.Text = "End"
        Me.PF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(209, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(30, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "CHR"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(215, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Begin"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(215, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 12)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "End"
        '
        'PD
        '
        Me.PD.AutoSize = True
        Me.PD.ForeColor = System.Drawing.Color.Blue
        Me.PD.Location = New System.Drawing.Point(309, 18)
        Me.PD.Name = "PD"
        Me.PD.Size = New System.Drawing.Size(38, 12)
        Me.PD.TabIndex = 1
        Me.PD.Text = "Begin"
        Me.PD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Units
        '
        Me.Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Units.FormattingEnabled = True
        Me.Units.Location = New System.Drawing.Point(8, 18)
        Me.Units.Name = "Units"
        Me.Units.Size = New System.Drawing.Size(252, 20)
        Me.Units.Sorted = True
        Me.Units.TabIndex = 16
        '
        'FichIdent
        '
        Me.FichIdent.AutoSize = True
        Me.FichIdent.BackColor = System.Drawing.SystemColors.Control
        Me.FichIdent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichIdent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichIdent.ForeColor = System.Drawing.Color.Blue
        Me.FichIdent.Location = New System.Drawing.Point(12, 66)
        Me.FichIdent.Name = "FichIdent"
        Me.FichIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichIdent.Size = New System.Drawing.Size(115, 14)
        Me.FichIdent.TabIndex = 38
        Me.FichIdent.Text = "No selected file..."
        Me.FichIdent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Window_File
        '
        Me.Window_File.BackColor = System.Drawing.SystemColors.Control
        Me.Window_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Window_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Window_File.Location = New System.Drawing.Point(74, 44)
        Me.Window_File.Name = "Window_File"
        Me.Window_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Window_File.Size = New System.Drawing.Size(158, 38)
        Me.Window_File.TabIndex = 14
        Me.Window_File.Text = "Create with Window stats result file"
        Me.Window_File.UseVisualStyleBackColor = True
        '
        'File_Window
        '
        Me.File_Window.AutoSize = True
        Me.File_Window.BackColor = System.Drawing.SystemColors.Control
        Me.File_Window.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.File_Window.Cursor = System.Windows.Forms.Cursors.Default
        Me.File_Window.ForeColor = System.Drawing.Color.Blue
        Me.File_Window.Location = New System.Drawing.Point(273, 62)
        Me.File_Window.Name = "File_Window"
        Me.File_Window.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.File_Window.Size = New System.Drawing.Size(115, 14)
        Me.File_Window.TabIndex = 15
        Me.File_Window.Text = "No selected file..."
        Me.File_Window.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'File_PLC
        '
        Me.File_PLC.AutoSize = True
        Me.File_PLC.BackColor = System.Drawing.SystemColors.Control
        Me.File_PLC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.File_PLC.Cursor = System.Windows.Forms.Cursors.Default
        Me.File_PLC.ForeColor = System.Drawing.Color.Blue
        Me.File_PLC.Location = New System.Drawing.Point(273, 15)
        Me.File_PLC.Name = "File_PLC"
        Me.File_PLC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.File_PLC.Size = New System.Drawing.Size(115, 14)
        Me.File_PLC.TabIndex = 1
        Me.File_PLC.Text = "No selected file..."
        Me.File_PLC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PLC_File
        '
        Me.PLC_File.BackColor = System.Drawing.SystemColors.Control
        Me.PLC_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.PLC_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PLC_File.Location = New System.Drawing.Point(74, 0)
        Me.PLC_File.Name = "PLC_File"
        Me.PLC_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PLC_File.Size = New System.Drawing.Size(158, 42)
        Me.PLC_File.TabIndex = 0
        Me.PLC_File.Text = "Load genotype file configuration"
        Me.PLC_File.UseVisualStyleBackColor = True
        '
        'Def_Pl
        '
        Me.Def_Pl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Def_Pl.FormattingEnabled = True
        Me.Def_Pl.Items.AddRange(New Object() {"2", "3", "4"})
        Me.Def_Pl.Location = New System.Drawing.Point(15, 62)
        Me.Def_Pl.Name = "Def_Pl"
        Me.Def_Pl.Size = New System.Drawing.Size(38, 20)
        Me.Def_Pl.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 33)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Default ploidy"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Ploid_Conf
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(882, 604)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Def_Pl)
        Me.Controls.Add(Me.Window_File)
        Me.Controls.Add(Me.Info_Stats)
        Me.Controls.Add(Me.File_Window)
        Me.Controls.Add(Me.Conf_PL)
        Me.Controls.Add(Me.GB_CommonOpt)
        Me.Controls.Add(Me.PLC_File)
        Me.Controls.Add(Me.File_PLC)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(290, 123)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Ploid_Conf"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ploidy configuration file"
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
        Me.Conf_PL.ResumeLayout(False)
        Me.Conf_PL.PerformLayout()
        Me.Unit_Box.ResumeLayout(False)
        Me.Unit_Box.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GB_CommonOpt As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Unit_Percent As System.Windows.Forms.ComboBox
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
    Friend WithEvents Conf_PL As System.Windows.Forms.GroupBox
    Public WithEvents Save_Conf As System.Windows.Forms.Button
    Friend WithEvents Multi_All As System.Windows.Forms.GroupBox
    Friend WithEvents M_All_Local As System.Windows.Forms.RadioButton
    Friend WithEvents M_All_All As System.Windows.Forms.RadioButton
    Friend WithEvents M_All_Global As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Excl_Mono_sites As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents F_MQ As System.Windows.Forms.CheckBox
    Friend WithEvents F_SOR As System.Windows.Forms.CheckBox
    Friend WithEvents F_FS As System.Windows.Forms.CheckBox
    Friend WithEvents F_QD As System.Windows.Forms.CheckBox
    Public WithEvents V_MQ As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_SOR As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_FS As System.Windows.Forms.MaskedTextBox
    Public WithEvents V_QD As System.Windows.Forms.MaskedTextBox
    Public WithEvents Window_File As System.Windows.Forms.Button
    Public WithEvents File_Window As System.Windows.Forms.Label
    Public WithEvents File_PLC As System.Windows.Forms.Label
    Public WithEvents PLC_File As System.Windows.Forms.Button
    Friend WithEvents Def_Pl As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Chroms As System.Windows.Forms.ComboBox
    Friend WithEvents Units As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PF As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PD As System.Windows.Forms.Label
    Friend WithEvents Unit_Box As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Pl_ChrA As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabMod As System.Windows.Forms.ListView
    Friend WithEvents From As System.Windows.Forms.ColumnHeader
    Friend WithEvents Ploidy As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Var_Add As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Pl_N As System.Windows.Forms.ComboBox
    Public WithEvents Pos As System.Windows.Forms.MaskedTextBox
    Friend WithEvents CHR_Upd As System.Windows.Forms.Button
    Friend WithEvents Var_Upd As System.Windows.Forms.Button
    Friend WithEvents Var_Del As System.Windows.Forms.Button
    Friend WithEvents Info_Stats As System.Windows.Forms.Button
    Friend WithEvents Acc_Upd As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Pl_A As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Allel_Percent As System.Windows.Forms.ComboBox
    Public WithEvents FichIdent As System.Windows.Forms.Label
    Public WithEvents FichId As System.Windows.Forms.Button
    Public WithEvents ListVar As System.Windows.Forms.ComboBox
End Class
