<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CHR_Segment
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

	Public ToolTip1 As ToolTip

	'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
	'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
	'Ne la modifiez pas à l'aide de l'éditeur de code.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "Serie 1", "Serie 2"}, -1)
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Info_Stats = New System.Windows.Forms.Button()
        Me.FichId = New System.Windows.Forms.Button()
        Me.ListVar = New System.Windows.Forms.ComboBox()
        Me.Load_Limits = New System.Windows.Forms.Button()
        Me.Seg_Open = New System.Windows.Forms.Button()
        Me.Clear_All = New System.Windows.Forms.Button()
        Me.Seg_New = New System.Windows.Forms.Button()
        Me.Model_File = New System.Windows.Forms.Label()
        Me.Saved_File = New System.Windows.Forms.Label()
        Me.Series_View = New System.Windows.Forms.Button()
        Me.Menu_LoadSaveLimits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Input_File = New System.Windows.Forms.Button()
        Me.FichDis = New System.Windows.Forms.Label()
        Me.Units = New System.Windows.Forms.ComboBox()
        Me.Chroms = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.FichIdent = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GB_Size = New System.Windows.Forms.GroupBox()
        Me.DN = New System.Windows.Forms.CheckBox()
        Me.W_SNP = New System.Windows.Forms.RadioButton()
        Me.W_KB = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.W_Size = New System.Windows.Forms.MaskedTextBox()
        Me.W_Step = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HS1 = New System.Windows.Forms.HScrollBar()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CB1 = New System.Windows.Forms.CheckBox()
        Me.Series_ListView = New System.Windows.Forms.ListView()
        Me.Series = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Size.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Info_Stats
        '
        Me.Info_Stats.Image = My.Resources.Images_24x24.Info_New
        Me.Info_Stats.Location = New System.Drawing.Point(331, 26)
        Me.Info_Stats.Name = "Info_Stats"
        Me.Info_Stats.Size = New System.Drawing.Size(30, 30)
        Me.Info_Stats.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.Info_Stats, "View info on input data file")
        Me.Info_Stats.UseVisualStyleBackColor = True
        '
        'FichId
        '
        Me.FichId.BackColor = System.Drawing.SystemColors.Control
        Me.FichId.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichId.Enabled = False
        Me.FichId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichId.Location = New System.Drawing.Point(2, 66)
        Me.FichId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.FichId.Name = "FichId"
        Me.FichId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichId.Size = New System.Drawing.Size(88, 25)
        Me.FichId.TabIndex = 43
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
        Me.ListVar.Location = New System.Drawing.Point(95, 84)
        Me.ListVar.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ListVar.Name = "ListVar"
        Me.ListVar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListVar.Size = New System.Drawing.Size(178, 24)
        Me.ListVar.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.ListVar, "Select Identifier for units")
        Me.ListVar.Visible = False
        '
        'Load_Limits
        '
        Me.Load_Limits.Enabled = False
        Me.Load_Limits.Image = My.Resources.Images_24x24.SaveAsHH
        Me.Load_Limits.Location = New System.Drawing.Point(367, 25)
        Me.Load_Limits.Name = "Load_Limits"
        Me.Load_Limits.Size = New System.Drawing.Size(30, 30)
        Me.Load_Limits.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.Load_Limits, "Load Limits file (Right click)")
        Me.Load_Limits.UseVisualStyleBackColor = True
        '
        'Seg_Open
        '
        Me.Seg_Open.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Seg_Open.BackColor = System.Drawing.SystemColors.Control
        Me.Seg_Open.Cursor = System.Windows.Forms.Cursors.Default
        Me.Seg_Open.Enabled = False
        Me.Seg_Open.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Seg_Open.Location = New System.Drawing.Point(3, 534)
        Me.Seg_Open.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Seg_Open.Name = "Seg_Open"
        Me.Seg_Open.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Seg_Open.Size = New System.Drawing.Size(130, 25)
        Me.Seg_Open.TabIndex = 58
        Me.Seg_Open.Text = "Open model file"
        Me.ToolTip1.SetToolTip(Me.Seg_Open, "Open a Chr_Seg file as model")
        Me.Seg_Open.UseVisualStyleBackColor = True
        '
        'Clear_All
        '
        Me.Clear_All.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Clear_All.BackColor = System.Drawing.SystemColors.Control
        Me.Clear_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.Clear_All.Enabled = False
        Me.Clear_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Clear_All.Location = New System.Drawing.Point(607, 534)
        Me.Clear_All.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Clear_All.Name = "Clear_All"
        Me.Clear_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Clear_All.Size = New System.Drawing.Size(107, 25)
        Me.Clear_All.TabIndex = 60
        Me.Clear_All.Text = "Clear all"
        Me.ToolTip1.SetToolTip(Me.Clear_All, "Clear all segmentation data")
        Me.Clear_All.UseVisualStyleBackColor = True
        '
        'Seg_New
        '
        Me.Seg_New.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Seg_New.BackColor = System.Drawing.SystemColors.Control
        Me.Seg_New.Cursor = System.Windows.Forms.Cursors.Default
        Me.Seg_New.Enabled = False
        Me.Seg_New.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Seg_New.Location = New System.Drawing.Point(318, 534)
        Me.Seg_New.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Seg_New.Name = "Seg_New"
        Me.Seg_New.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Seg_New.Size = New System.Drawing.Size(107, 25)
        Me.Seg_New.TabIndex = 59
        Me.Seg_New.Text = "Save file as..."
        Me.ToolTip1.SetToolTip(Me.Seg_New, "Save current segmentation in a Chr_Seg file")
        Me.Seg_New.UseVisualStyleBackColor = True
        '
        'Model_File
        '
        Me.Model_File.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Model_File.AutoSize = True
        Me.Model_File.BackColor = System.Drawing.SystemColors.Control
        Me.Model_File.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Model_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Model_File.ForeColor = System.Drawing.Color.Blue
        Me.Model_File.Location = New System.Drawing.Point(141, 540)
        Me.Model_File.Name = "Model_File"
        Me.Model_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Model_File.Size = New System.Drawing.Size(69, 18)
        Me.Model_File.TabIndex = 64
        Me.Model_File.Text = "No file..."
        Me.ToolTip1.SetToolTip(Me.Model_File, "Model Chr_Seg file loaded")
        '
        'Saved_File
        '
        Me.Saved_File.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Saved_File.AutoSize = True
        Me.Saved_File.BackColor = System.Drawing.SystemColors.Control
        Me.Saved_File.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Saved_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Saved_File.ForeColor = System.Drawing.Color.Blue
        Me.Saved_File.Location = New System.Drawing.Point(431, 540)
        Me.Saved_File.Name = "Saved_File"
        Me.Saved_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Saved_File.Size = New System.Drawing.Size(69, 18)
        Me.Saved_File.TabIndex = 65
        Me.Saved_File.Text = "No file..."
        Me.ToolTip1.SetToolTip(Me.Saved_File, "Current Chr_Seg file")
        '
        'Series_View
        '
        Me.Series_View.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Series_View.Enabled = False
        Me.Series_View.Font = New System.Drawing.Font("Lucida Sans", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Series_View.Location = New System.Drawing.Point(652, 67)
        Me.Series_View.Margin = New System.Windows.Forms.Padding(0)
        Me.Series_View.Name = "Series_View"
        Me.Series_View.Size = New System.Drawing.Size(60, 25)
        Me.Series_View.TabIndex = 66
        Me.Series_View.Text = "series"
        Me.ToolTip1.SetToolTip(Me.Series_View, "Select series to show/hide")
        Me.Series_View.UseVisualStyleBackColor = True
        '
        'Menu_LoadSaveLimits
        '
        Me.Menu_LoadSaveLimits.Name = "Menu_LoadSaveLimits"
        Me.Menu_LoadSaveLimits.Size = New System.Drawing.Size(61, 4)
        '
        'Input_File
        '
        Me.Input_File.AutoSize = True
        Me.Input_File.BackColor = System.Drawing.SystemColors.Control
        Me.Input_File.Cursor = System.Windows.Forms.Cursors.Default
        Me.Input_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Input_File.Location = New System.Drawing.Point(1, 0)
        Me.Input_File.Name = "Input_File"
        Me.Input_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Input_File.Size = New System.Drawing.Size(141, 26)
        Me.Input_File.TabIndex = 12
        Me.Input_File.Text = "Input 'SpAl' file"
        Me.Input_File.UseVisualStyleBackColor = True
        '
        'FichDis
        '
        Me.FichDis.AutoSize = True
        Me.FichDis.BackColor = System.Drawing.SystemColors.Control
        Me.FichDis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichDis.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichDis.ForeColor = System.Drawing.Color.Blue
        Me.FichDis.Location = New System.Drawing.Point(148, 5)
        Me.FichDis.Name = "FichDis"
        Me.FichDis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichDis.Size = New System.Drawing.Size(136, 18)
        Me.FichDis.TabIndex = 13
        Me.FichDis.Text = "No selected file..."
        Me.FichDis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Units
        '
        Me.Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Units.Enabled = False
        Me.Units.FormattingEnabled = True
        Me.Units.Location = New System.Drawing.Point(73, 25)
        Me.Units.Name = "Units"
        Me.Units.Size = New System.Drawing.Size(252, 24)
        Me.Units.Sorted = True
        Me.Units.TabIndex = 14
        '
        'Chroms
        '
        Me.Chroms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Chroms.Enabled = False
        Me.Chroms.FormattingEnabled = True
        Me.Chroms.Location = New System.Drawing.Point(73, 46)
        Me.Chroms.MaxDropDownItems = 15
        Me.Chroms.Name = "Chroms"
        Me.Chroms.Size = New System.Drawing.Size(190, 24)
        Me.Chroms.Sorted = True
        Me.Chroms.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Accession"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 16)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Chr's"
        '
        'Chart1
        '
        Me.Chart1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chart1.BorderlineColor = System.Drawing.Color.Black
        Me.Chart1.BorderSkin.PageColor = System.Drawing.SystemColors.Control
        ChartArea2.AxisX.IsStartedFromZero = False
        ChartArea2.AxisX.MajorGrid.Enabled = False
        ChartArea2.AxisX.MajorTickMark.Interval = 0R
        ChartArea2.BackColor = System.Drawing.Color.Transparent
        ChartArea2.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea2)
        Legend2.Alignment = System.Drawing.StringAlignment.Center
        Legend2.BackColor = System.Drawing.Color.Transparent
        Legend2.DockedToChartArea = "ChartArea1"
        Legend2.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend2.IsDockedInsideChartArea = False
        Legend2.Name = "Legend1"
        Legend2.Position.Auto = False
        Legend2.Position.Height = 10.0!
        Legend2.Position.Width = 99.0!
        Legend2.Position.X = 1.0!
        Legend2.Position.Y = 90.0!
        Legend2.TextWrapThreshold = 0
        Me.Chart1.Legends.Add(Legend2)
        Me.Chart1.Location = New System.Drawing.Point(1, 110)
        Me.Chart1.Name = "Chart1"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Series2.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Double]
        Series2.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Int32
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Size = New System.Drawing.Size(721, 318)
        Me.Chart1.TabIndex = 19
        Me.Chart1.Text = "Chart1"
        '
        'FichIdent
        '
        Me.FichIdent.AutoSize = True
        Me.FichIdent.BackColor = System.Drawing.SystemColors.Control
        Me.FichIdent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichIdent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichIdent.ForeColor = System.Drawing.Color.Blue
        Me.FichIdent.Location = New System.Drawing.Point(94, 69)
        Me.FichIdent.Name = "FichIdent"
        Me.FichIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichIdent.Size = New System.Drawing.Size(136, 18)
        Me.FichIdent.TabIndex = 45
        Me.FichIdent.Text = "No selected file..."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(278, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "Label4"
        '
        'GB_Size
        '
        Me.GB_Size.Controls.Add(Me.DN)
        Me.GB_Size.Controls.Add(Me.W_SNP)
        Me.GB_Size.Controls.Add(Me.W_KB)
        Me.GB_Size.Controls.Add(Me.Label6)
        Me.GB_Size.Controls.Add(Me.Label5)
        Me.GB_Size.Controls.Add(Me.W_Size)
        Me.GB_Size.Controls.Add(Me.W_Step)
        Me.GB_Size.Enabled = False
        Me.GB_Size.Location = New System.Drawing.Point(403, 5)
        Me.GB_Size.Name = "GB_Size"
        Me.GB_Size.Size = New System.Drawing.Size(236, 68)
        Me.GB_Size.TabIndex = 9
        Me.GB_Size.TabStop = False
        Me.GB_Size.Text = "Window Size options"
        '
        'DN
        '
        Me.DN.AutoSize = True
        Me.DN.Location = New System.Drawing.Point(7, 48)
        Me.DN.Name = "DN"
        Me.DN.Size = New System.Drawing.Size(158, 20)
        Me.DN.TabIndex = 45
        Me.DN.Text = "View data number"
        Me.DN.UseVisualStyleBackColor = True
        '
        'W_SNP
        '
        Me.W_SNP.AutoSize = True
        Me.W_SNP.Location = New System.Drawing.Point(6, 29)
        Me.W_SNP.Name = "W_SNP"
        Me.W_SNP.Size = New System.Drawing.Size(131, 20)
        Me.W_SNP.TabIndex = 1
        Me.W_SNP.Text = "In SNP number"
        Me.W_SNP.UseVisualStyleBackColor = True
        '
        'W_KB
        '
        Me.W_KB.AutoSize = True
        Me.W_KB.Checked = True
        Me.W_KB.Location = New System.Drawing.Point(7, 13)
        Me.W_KB.Name = "W_KB"
        Me.W_KB.Size = New System.Drawing.Size(64, 20)
        Me.W_KB.TabIndex = 0
        Me.W_KB.TabStop = True
        Me.W_KB.Text = "In kb"
        Me.W_KB.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(143, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(33, 18)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Size"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(112, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(71, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Overlap %"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'W_Size
        '
        Me.W_Size.AllowPromptAsInput = False
        Me.W_Size.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.W_Size.Location = New System.Drawing.Point(190, 11)
        Me.W_Size.Name = "W_Size"
        Me.W_Size.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.W_Size.Size = New System.Drawing.Size(40, 24)
        Me.W_Size.TabIndex = 1
        Me.W_Size.Text = "50"
        Me.W_Size.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'W_Step
        '
        Me.W_Step.BackColor = System.Drawing.SystemColors.Window
        Me.W_Step.Cursor = System.Windows.Forms.Cursors.Default
        Me.W_Step.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.W_Step.ForeColor = System.Drawing.SystemColors.WindowText
        Me.W_Step.Location = New System.Drawing.Point(181, 32)
        Me.W_Step.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.W_Step.Name = "W_Step"
        Me.W_Step.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.W_Step.Size = New System.Drawing.Size(49, 24)
        Me.W_Step.TabIndex = 44
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(358, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Mk Sz=6"
        '
        'HS1
        '
        Me.HS1.Enabled = False
        Me.HS1.LargeChange = 1
        Me.HS1.Location = New System.Drawing.Point(331, 79)
        Me.HS1.Maximum = 10
        Me.HS1.Minimum = 1
        Me.HS1.Name = "HS1"
        Me.HS1.Size = New System.Drawing.Size(108, 28)
        Me.HS1.TabIndex = 38
        Me.HS1.Value = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(470, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 16)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Sites"
        '
        'Picture1
        '
        Me.Picture1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Picture1.InitialImage = Nothing
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Margin = New System.Windows.Forms.Padding(0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(721, 96)
        Me.Picture1.TabIndex = 0
        Me.Picture1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Picture1)
        Me.Panel1.Location = New System.Drawing.Point(1, 434)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(721, 97)
        Me.Panel1.TabIndex = 62
        '
        'CB1
        '
        Me.CB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB1.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB1.AutoSize = True
        Me.CB1.Location = New System.Drawing.Point(655, 38)
        Me.CB1.Name = "CB1"
        Me.CB1.Size = New System.Drawing.Size(57, 26)
        Me.CB1.TabIndex = 63
        Me.CB1.Text = "limits"
        Me.CB1.UseVisualStyleBackColor = True
        '
        'Series_ListView
        '
        Me.Series_ListView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Series_ListView.CheckBoxes = True
        Me.Series_ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Series})
        Me.Series_ListView.Font = New System.Drawing.Font("Lucida Sans", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Series_ListView.GridLines = True
        Me.Series_ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem1.StateImageIndex = 0
        Me.Series_ListView.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.Series_ListView.Location = New System.Drawing.Point(557, 91)
        Me.Series_ListView.Name = "Series_ListView"
        Me.Series_ListView.Size = New System.Drawing.Size(155, 195)
        Me.Series_ListView.TabIndex = 67
        Me.Series_ListView.UseCompatibleStateImageBehavior = False
        Me.Series_ListView.Visible = False
        '
        'Series
        '
        Me.Series.Text = "Series"
        '
        'CHR_Segment
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(724, 561)
        Me.Controls.Add(Me.Series_View)
        Me.Controls.Add(Me.Series_ListView)
        Me.Controls.Add(Me.Saved_File)
        Me.Controls.Add(Me.Model_File)
        Me.Controls.Add(Me.CB1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.HS1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Clear_All)
        Me.Controls.Add(Me.Seg_New)
        Me.Controls.Add(Me.Seg_Open)
        Me.Controls.Add(Me.Load_Limits)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GB_Size)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.FichIdent)
        Me.Controls.Add(Me.FichId)
        Me.Controls.Add(Me.ListVar)
        Me.Controls.Add(Me.Info_Stats)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Chroms)
        Me.Controls.Add(Me.Units)
        Me.Controls.Add(Me.Input_File)
        Me.Controls.Add(Me.FichDis)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(371, 324)
        Me.MinimumSize = New System.Drawing.Size(740, 600)
        Me.Name = "CHR_Segment"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Chromosome segmentation"
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Size.ResumeLayout(False)
        Me.GB_Size.PerformLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents Input_File As System.Windows.Forms.Button
	Public WithEvents FichDis As System.Windows.Forms.Label
	Friend WithEvents Units As System.Windows.Forms.ComboBox
	Friend WithEvents Chroms As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
	Friend WithEvents Info_Stats As System.Windows.Forms.Button
	Public WithEvents FichIdent As System.Windows.Forms.Label
	Public WithEvents FichId As System.Windows.Forms.Button
	Public WithEvents ListVar As System.Windows.Forms.ComboBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents GB_Size As System.Windows.Forms.GroupBox
	Friend WithEvents W_SNP As System.Windows.Forms.RadioButton
	Friend WithEvents W_KB As System.Windows.Forms.RadioButton
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents W_Size As System.Windows.Forms.MaskedTextBox
    Public WithEvents W_Step As System.Windows.Forms.ComboBox
    Friend WithEvents DN As System.Windows.Forms.CheckBox
    Friend WithEvents HS1 As System.Windows.Forms.HScrollBar
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Load_Limits As Button
	Friend WithEvents Menu_LoadSaveLimits As ContextMenuStrip
    Public WithEvents Seg_Open As Button
	Public WithEvents Seg_New As Button
	Public WithEvents Clear_All As Button
	Friend WithEvents Picture1 As PictureBox
	Friend WithEvents Panel1 As Panel
	Friend WithEvents CB1 As CheckBox
	Public WithEvents Model_File As Label
	Public WithEvents Saved_File As Label
	Friend WithEvents Series_ListView As ListView
	Friend WithEvents Series As ColumnHeader
	Friend WithEvents Series_View As Button
End Class
