<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_SpecAll_Search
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
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Run_Procs = New System.Windows.Forms.Button()
        Me.Info_Stats = New System.Windows.Forms.Button()
        Me.DataGrid_1 = New System.Windows.Forms.DataGridView()
        Me.Num = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Accessions = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Select_Ajout = New System.Windows.Forms.Button()
        Me.Select_Suppr = New System.Windows.Forms.Button()
        Me.Ind_Sel = New System.Windows.Forms.Label()
        Me.Select_Ind = New System.Windows.Forms.Button()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.File_VCF = New System.Windows.Forms.Label()
        Me.Count = New System.Windows.Forms.Label()
        Me.GB_CommonOpt = New System.Windows.Forms.GroupBox()
        Me.Min_Acc = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.VD_Percent2 = New System.Windows.Forms.ComboBox()
        Me.VD_Percent1 = New System.Windows.Forms.ComboBox()
        Me.Sel2 = New System.Windows.Forms.Label()
        Me.Sel1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Sp_Percent2 = New System.Windows.Forms.ComboBox()
        Me.Sp_Percent1 = New System.Windows.Forms.ComboBox()
        Me.Sel_ACC = New System.Windows.Forms.GroupBox()
        Me.Select_Modify = New System.Windows.Forms.Button()
        Me.GB_Run = New System.Windows.Forms.GroupBox()
        Me.Output_File = New System.Windows.Forms.Button()
        Me.File_SNP = New System.Windows.Forms.Label()
        Me.File_PLC = New System.Windows.Forms.Label()
        Me.PLC_File = New System.Windows.Forms.Button()
        CType(Me.DataGrid_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_CommonOpt.SuspendLayout()
        Me.Min_Acc.SuspendLayout()
        Me.Sel_ACC.SuspendLayout()
        Me.GB_Run.SuspendLayout()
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
        Me.Run_Procs.Location = New System.Drawing.Point(42, 82)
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
        Me.Info_Stats.Location = New System.Drawing.Point(167, 51)
        Me.Info_Stats.Name = "Info_Stats"
        Me.Info_Stats.Size = New System.Drawing.Size(30, 30)
        Me.Info_Stats.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.Info_Stats, "View info on input data file")
        Me.Info_Stats.UseVisualStyleBackColor = True
        '
        'DataGrid_1
        '
        Me.DataGrid_1.AllowUserToAddRows = False
        Me.DataGrid_1.AllowUserToDeleteRows = False
        Me.DataGrid_1.AllowUserToResizeColumns = False
        Me.DataGrid_1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DataGrid_1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGrid_1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGrid_1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGrid_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGrid_1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.DataGrid_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGrid_1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Num, Me.SName, Me.Accessions})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGrid_1.Location = New System.Drawing.Point(6, 51)
        Me.DataGrid_1.MultiSelect = False
        Me.DataGrid_1.Name = "DataGrid_1"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid_1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGrid_1.RowHeadersVisible = False
        Me.DataGrid_1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataGrid_1.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGrid_1.RowTemplate.DefaultCellStyle.NullValue = Nothing
        Me.DataGrid_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGrid_1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGrid_1.Size = New System.Drawing.Size(381, 138)
        Me.DataGrid_1.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.DataGrid_1, "List of trees to re-label")
        '
        'Num
        '
        Me.Num.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Num.Frozen = True
        Me.Num.HeaderText = "N°"
        Me.Num.Name = "Num"
        Me.Num.ReadOnly = True
        Me.Num.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Num.Width = 25
        '
        'SName
        '
        Me.SName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SName.HeaderText = "Name"
        Me.SName.Name = "SName"
        Me.SName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SName.Width = 200
        '
        'Accessions
        '
        Me.Accessions.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Accessions.HeaderText = "Accessions"
        Me.Accessions.Name = "Accessions"
        Me.Accessions.ReadOnly = True
        Me.Accessions.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Accessions.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Accessions.Width = 120
        '
        'Select_Ajout
        '
        Me.Select_Ajout.BackColor = System.Drawing.SystemColors.Control
        Me.Select_Ajout.Cursor = System.Windows.Forms.Cursors.Default
        Me.Select_Ajout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Select_Ajout.Image = My.Resources.Images_24x24.PLUS
        Me.Select_Ajout.Location = New System.Drawing.Point(13, 148)
        Me.Select_Ajout.Name = "Select_Ajout"
        Me.Select_Ajout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Select_Ajout.Size = New System.Drawing.Size(30, 30)
        Me.Select_Ajout.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Select_Ajout, "Add a tree")
        Me.Select_Ajout.UseVisualStyleBackColor = True
        Me.Select_Ajout.Visible = False
        '
        'Select_Suppr
        '
        Me.Select_Suppr.BackColor = System.Drawing.SystemColors.Control
        Me.Select_Suppr.Cursor = System.Windows.Forms.Cursors.Default
        Me.Select_Suppr.Enabled = False
        Me.Select_Suppr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Select_Suppr.Image = My.Resources.Images_24x24.MINUS
        Me.Select_Suppr.Location = New System.Drawing.Point(82, 148)
        Me.Select_Suppr.Name = "Select_Suppr"
        Me.Select_Suppr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Select_Suppr.Size = New System.Drawing.Size(30, 30)
        Me.Select_Suppr.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Select_Suppr, "Remove selected tree")
        Me.Select_Suppr.UseVisualStyleBackColor = True
        Me.Select_Suppr.Visible = False
        '
        'Ind_Sel
        '
        Me.Ind_Sel.AutoSize = True
        Me.Ind_Sel.BackColor = System.Drawing.SystemColors.Control
        Me.Ind_Sel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Ind_Sel.ForeColor = System.Drawing.Color.Red
        Me.Ind_Sel.Location = New System.Drawing.Point(265, 25)
        Me.Ind_Sel.Name = "Ind_Sel"
        Me.Ind_Sel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Ind_Sel.Size = New System.Drawing.Size(35, 12)
        Me.Ind_Sel.TabIndex = 1
        Me.Ind_Sel.Text = "??/??"
        Me.ToolTip1.SetToolTip(Me.Ind_Sel, "Selected  / total units")
        '
        'Select_Ind
        '
        Me.Select_Ind.BackColor = System.Drawing.SystemColors.Control
        Me.Select_Ind.Cursor = System.Windows.Forms.Cursors.Default
        Me.Select_Ind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Select_Ind.Location = New System.Drawing.Point(6, 16)
        Me.Select_Ind.Name = "Select_Ind"
        Me.Select_Ind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Select_Ind.Size = New System.Drawing.Size(153, 30)
        Me.Select_Ind.TabIndex = 7
        Me.Select_Ind.Text = "Select accessions"
        Me.ToolTip1.SetToolTip(Me.Select_Ind, "Open unit selection window")
        Me.Select_Ind.UseVisualStyleBackColor = True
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
        Me.File_VCF.Location = New System.Drawing.Point(6, 28)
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
        Me.Count.Location = New System.Drawing.Point(12, 112)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(245, 44)
        Me.Count.TabIndex = 2
        Me.Count.Text = "Waiting..."
        Me.Count.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GB_CommonOpt
        '
        Me.GB_CommonOpt.Controls.Add(Me.Min_Acc)
        Me.GB_CommonOpt.Enabled = False
        Me.GB_CommonOpt.Location = New System.Drawing.Point(6, 312)
        Me.GB_CommonOpt.Name = "GB_CommonOpt"
        Me.GB_CommonOpt.Size = New System.Drawing.Size(486, 112)
        Me.GB_CommonOpt.TabIndex = 1
        Me.GB_CommonOpt.TabStop = False
        Me.GB_CommonOpt.Text = "Options"
        '
        'Min_Acc
        '
        Me.Min_Acc.Controls.Add(Me.Label2)
        Me.Min_Acc.Controls.Add(Me.VD_Percent2)
        Me.Min_Acc.Controls.Add(Me.VD_Percent1)
        Me.Min_Acc.Controls.Add(Me.Sel2)
        Me.Min_Acc.Controls.Add(Me.Sel1)
        Me.Min_Acc.Controls.Add(Me.Label1)
        Me.Min_Acc.Controls.Add(Me.Sp_Percent2)
        Me.Min_Acc.Controls.Add(Me.Sp_Percent1)
        Me.Min_Acc.Location = New System.Drawing.Point(12, 13)
        Me.Min_Acc.Name = "Min_Acc"
        Me.Min_Acc.Size = New System.Drawing.Size(468, 94)
        Me.Min_Acc.TabIndex = 2
        Me.Min_Acc.TabStop = False
        Me.Min_Acc.Text = "For each site"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "% of valid data in a group to validate a site"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VD_Percent2
        '
        Me.VD_Percent2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VD_Percent2.FormattingEnabled = True
        Me.VD_Percent2.Location = New System.Drawing.Point(374, 31)
        Me.VD_Percent2.Name = "VD_Percent2"
        Me.VD_Percent2.Size = New System.Drawing.Size(65, 20)
        Me.VD_Percent2.TabIndex = 1
        '
        'VD_Percent1
        '
        Me.VD_Percent1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VD_Percent1.FormattingEnabled = True
        Me.VD_Percent1.Location = New System.Drawing.Point(261, 29)
        Me.VD_Percent1.Name = "VD_Percent1"
        Me.VD_Percent1.Size = New System.Drawing.Size(65, 20)
        Me.VD_Percent1.TabIndex = 1
        '
        'Sel2
        '
        Me.Sel2.AutoSize = True
        Me.Sel2.BackColor = System.Drawing.SystemColors.Control
        Me.Sel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Sel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Sel2.ForeColor = System.Drawing.Color.Blue
        Me.Sel2.Location = New System.Drawing.Point(364, 12)
        Me.Sel2.Name = "Sel2"
        Me.Sel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sel2.Size = New System.Drawing.Size(83, 14)
        Me.Sel2.TabIndex = 1
        Me.Sel2.Text = "No selection"
        Me.Sel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Sel1
        '
        Me.Sel1.AutoSize = True
        Me.Sel1.BackColor = System.Drawing.SystemColors.Control
        Me.Sel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Sel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Sel1.ForeColor = System.Drawing.Color.Blue
        Me.Sel1.Location = New System.Drawing.Point(250, 12)
        Me.Sel1.Name = "Sel1"
        Me.Sel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sel1.Size = New System.Drawing.Size(83, 14)
        Me.Sel1.TabIndex = 1
        Me.Sel1.Text = "No selection"
        Me.Sel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(235, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "% of identical accessions in each group to validate a specific site"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sp_Percent2
        '
        Me.Sp_Percent2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Sp_Percent2.FormattingEnabled = True
        Me.Sp_Percent2.Location = New System.Drawing.Point(374, 64)
        Me.Sp_Percent2.Name = "Sp_Percent2"
        Me.Sp_Percent2.Size = New System.Drawing.Size(65, 20)
        Me.Sp_Percent2.TabIndex = 1
        '
        'Sp_Percent1
        '
        Me.Sp_Percent1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Sp_Percent1.FormattingEnabled = True
        Me.Sp_Percent1.Location = New System.Drawing.Point(261, 62)
        Me.Sp_Percent1.Name = "Sp_Percent1"
        Me.Sp_Percent1.Size = New System.Drawing.Size(65, 20)
        Me.Sp_Percent1.TabIndex = 1
        '
        'Sel_ACC
        '
        Me.Sel_ACC.Controls.Add(Me.Select_Ind)
        Me.Sel_ACC.Controls.Add(Me.DataGrid_1)
        Me.Sel_ACC.Controls.Add(Me.Select_Ajout)
        Me.Sel_ACC.Controls.Add(Me.Select_Modify)
        Me.Sel_ACC.Controls.Add(Me.Select_Suppr)
        Me.Sel_ACC.Controls.Add(Me.Ind_Sel)
        Me.Sel_ACC.Enabled = False
        Me.Sel_ACC.Location = New System.Drawing.Point(6, 111)
        Me.Sel_ACC.Name = "Sel_ACC"
        Me.Sel_ACC.Size = New System.Drawing.Size(401, 195)
        Me.Sel_ACC.TabIndex = 9
        Me.Sel_ACC.TabStop = False
        Me.Sel_ACC.Text = "Accessions selections to explore"
        '
        'Select_Modify
        '
        Me.Select_Modify.BackColor = System.Drawing.SystemColors.Control
        Me.Select_Modify.Cursor = System.Windows.Forms.Cursors.Default
        Me.Select_Modify.Enabled = False
        Me.Select_Modify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Select_Modify.Image = My.Resources.Images_24x24.EditTableHS
        Me.Select_Modify.Location = New System.Drawing.Point(49, 148)
        Me.Select_Modify.Name = "Select_Modify"
        Me.Select_Modify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Select_Modify.Size = New System.Drawing.Size(30, 30)
        Me.Select_Modify.TabIndex = 5
        Me.Select_Modify.UseVisualStyleBackColor = True
        Me.Select_Modify.Visible = False
        '
        'GB_Run
        '
        Me.GB_Run.Controls.Add(Me.Run_Procs)
        Me.GB_Run.Controls.Add(Me.Count)
        Me.GB_Run.Controls.Add(Me.Output_File)
        Me.GB_Run.Controls.Add(Me.File_SNP)
        Me.GB_Run.Enabled = False
        Me.GB_Run.Location = New System.Drawing.Point(6, 430)
        Me.GB_Run.Name = "GB_Run"
        Me.GB_Run.Size = New System.Drawing.Size(401, 165)
        Me.GB_Run.TabIndex = 4
        Me.GB_Run.TabStop = False
        Me.GB_Run.Text = "Output file options"
        '
        'Output_File
        '
        Me.Output_File.AutoSize = True
        Me.Output_File.BackColor = System.Drawing.SystemColors.Control
        Me.Output_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Output_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Output_File.Location = New System.Drawing.Point(12, 20)
        Me.Output_File.Name = "Output_File"
        Me.Output_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Output_File.Size = New System.Drawing.Size(172, 25)
        Me.Output_File.TabIndex = 0
        Me.Output_File.Text = "Save new Output file as..."
        Me.Output_File.UseVisualStyleBackColor = True
        '
        'File_SNP
        '
        Me.File_SNP.AutoSize = True
        Me.File_SNP.BackColor = System.Drawing.SystemColors.Control
        Me.File_SNP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.File_SNP.Cursor = System.Windows.Forms.Cursors.Default
        Me.File_SNP.ForeColor = System.Drawing.Color.Blue
        Me.File_SNP.Location = New System.Drawing.Point(12, 49)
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
        Me.File_PLC.Location = New System.Drawing.Point(6, 90)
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
        Me.PLC_File.Location = New System.Drawing.Point(3, 45)
        Me.PLC_File.Name = "PLC_File"
        Me.PLC_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PLC_File.Size = New System.Drawing.Size(158, 42)
        Me.PLC_File.TabIndex = 48
        Me.PLC_File.Text = "Load genotype file configuration"
        Me.PLC_File.UseVisualStyleBackColor = True
        '
        'SNP_SpecAll_Search
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(559, 598)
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
        Me.Name = "SNP_SpecAll_Search"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Search specific allels of selected accessions from SNP's"
        CType(Me.DataGrid_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_CommonOpt.ResumeLayout(False)
        Me.Min_Acc.ResumeLayout(False)
        Me.Min_Acc.PerformLayout()
        Me.Sel_ACC.ResumeLayout(False)
        Me.Sel_ACC.PerformLayout()
        Me.GB_Run.ResumeLayout(False)
        Me.GB_Run.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents GB_CommonOpt As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Sp_Percent1 As System.Windows.Forms.ComboBox
    Friend WithEvents Min_Acc As System.Windows.Forms.GroupBox
    Friend WithEvents GB_Run As System.Windows.Forms.GroupBox
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Sel_ACC As System.Windows.Forms.GroupBox
    Public WithEvents File_PLC As System.Windows.Forms.Label
    Public WithEvents File_SNP As System.Windows.Forms.Label
    Public WithEvents Output_File As System.Windows.Forms.Button
    Public WithEvents PLC_File As System.Windows.Forms.Button
    Friend WithEvents Info_Stats As System.Windows.Forms.Button
    Friend WithEvents DataGrid_1 As System.Windows.Forms.DataGridView
    Public WithEvents Select_Ajout As System.Windows.Forms.Button
    Public WithEvents Select_Suppr As System.Windows.Forms.Button
    Public WithEvents Ind_Sel As System.Windows.Forms.Label
    Public WithEvents Select_Modify As System.Windows.Forms.Button
    Friend WithEvents CName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Num As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Accessions As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents VD_Percent1 As System.Windows.Forms.ComboBox
    Public WithEvents Select_Ind As System.Windows.Forms.Button
    Friend WithEvents VD_Percent2 As System.Windows.Forms.ComboBox
    Public WithEvents Sel1 As System.Windows.Forms.Label
    Friend WithEvents Sp_Percent2 As System.Windows.Forms.ComboBox
    Public WithEvents Sel2 As System.Windows.Forms.Label
End Class
