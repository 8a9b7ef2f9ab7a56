<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CHR_SpAll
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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        ListViewItem1 = New System.Windows.Forms.ListViewItem(New String() {"", "Serie 1", "Serie 2"}, -1)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Copier_Graph = New System.Windows.Forms.Button
        Me.Record_Graphs = New System.Windows.Forms.Button
        Me.Info_Stats = New System.Windows.Forms.Button
        Me.FichId = New System.Windows.Forms.Button
        Me.ListVar = New System.Windows.Forms.ComboBox
        Me.Limits_Menu = New System.Windows.Forms.Button
        Me.Menu_LoadSaveLimits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Limits_Load_File = New System.Windows.Forms.ToolStripMenuItem
        Me.Limits_Save_File = New System.Windows.Forms.ToolStripMenuItem
        Me.Limits_Save_As_NEW_File = New System.Windows.Forms.ToolStripMenuItem
        Me.Series_View = New System.Windows.Forms.Button
        Me.Input_File = New System.Windows.Forms.Button
        Me.FichDis = New System.Windows.Forms.Label
        Me.Units = New System.Windows.Forms.ComboBox
        Me.Chroms = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.Menu_Limits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Limit_Window = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomAxX = New System.Windows.Forms.ToolStripMenuItem
        Me.Z1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Z2 = New System.Windows.Forms.ToolStripMenuItem
        Me.Z5 = New System.Windows.Forms.ToolStripMenuItem
        Me.Z10 = New System.Windows.Forms.ToolStripMenuItem
        Me.Z20 = New System.Windows.Forms.ToolStripMenuItem
        Me.FichIdent = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GB_Size = New System.Windows.Forms.GroupBox
        Me.DN = New System.Windows.Forms.CheckBox
        Me.W_SNP = New System.Windows.Forms.RadioButton
        Me.W_KB = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.W_Size = New System.Windows.Forms.MaskedTextBox
        Me.W_Step = New System.Windows.Forms.ComboBox
        Me.C_Type = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.HS1 = New System.Windows.Forms.HScrollBar
        Me.CT_Aranged = New System.Windows.Forms.RadioButton
        Me.CT_Line = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.Series_ListView = New System.Windows.Forms.ListView
        Me.Series = New System.Windows.Forms.ColumnHeader
        Me.CB1 = New System.Windows.Forms.CheckBox
        Me.Menu_LoadSaveLimits.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Menu_Limits.SuspendLayout()
        Me.GB_Size.SuspendLayout()
        Me.C_Type.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Copier_Graph
        '
        Me.Copier_Graph.Enabled = False
        Me.Copier_Graph.Image = My.Resources.Images_24x24.Copy
        Me.Copier_Graph.Location = New System.Drawing.Point(392, 25)
        Me.Copier_Graph.Name = "Copier_Graph"
        Me.Copier_Graph.Size = New System.Drawing.Size(30, 30)
        Me.Copier_Graph.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.Copier_Graph, "Copy current graph  to clipboard:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Left click=EMF" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Right click=BMP")
        Me.Copier_Graph.UseVisualStyleBackColor = True
        '
        'Record_Graphs
        '
        Me.Record_Graphs.Enabled = False
        Me.Record_Graphs.Image = My.Resources.Images_24x24.SaveHL
        Me.Record_Graphs.Location = New System.Drawing.Point(362, 25)
        Me.Record_Graphs.Name = "Record_Graphs"
        Me.Record_Graphs.Size = New System.Drawing.Size(30, 30)
        Me.Record_Graphs.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.Record_Graphs, "Record graphs in EMF format:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Left click = Current view" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Right click = 1 file by accessi" & _
                "on - All Chromosomes")
        Me.Record_Graphs.UseVisualStyleBackColor = True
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
        'Limits_Menu
        '
        Me.Limits_Menu.ContextMenuStrip = Me.Menu_LoadSaveLimits
        Me.Limits_Menu.Enabled = False
        Me.Limits_Menu.Image = My.Resources.Images_24x24.SaveAsHH
        Me.Limits_Menu.Location = New System.Drawing.Point(422, 25)
        Me.Limits_Menu.Name = "Limits_Menu"
        Me.Limits_Menu.Size = New System.Drawing.Size(30, 30)
        Me.Limits_Menu.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.Limits_Menu, "Load-Save Limits file (Right click)")
        Me.Limits_Menu.UseVisualStyleBackColor = True
        '
        'Menu_LoadSaveLimits
        '
        Me.Menu_LoadSaveLimits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Limits_Load_File, Me.Limits_Save_File, Me.Limits_Save_As_NEW_File})
        Me.Menu_LoadSaveLimits.Name = "Menu_LoadSaveLimits"
        Me.Menu_LoadSaveLimits.Size = New System.Drawing.Size(235, 76)
        '
        'Limits_Load_File
        '
        Me.Limits_Load_File.Name = "Limits_Load_File"
        Me.Limits_Load_File.Size = New System.Drawing.Size(234, 24)
        Me.Limits_Load_File.Text = "Load Limits File"
        '
        'Limits_Save_File
        '
        Me.Limits_Save_File.Name = "Limits_Save_File"
        Me.Limits_Save_File.Size = New System.Drawing.Size(234, 24)
        Me.Limits_Save_File.Text = "Save Limits File"
        '
        'Limits_Save_As_NEW_File
        '
        Me.Limits_Save_As_NEW_File.Name = "Limits_Save_As_NEW_File"
        Me.Limits_Save_As_NEW_File.Size = New System.Drawing.Size(234, 24)
        Me.Limits_Save_As_NEW_File.Text = "Save as NEW Limits File"
        '
        'Series_View
        '
        Me.Series_View.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Series_View.Enabled = False
        Me.Series_View.Location = New System.Drawing.Point(632, 93)
        Me.Series_View.Margin = New System.Windows.Forms.Padding(0)
        Me.Series_View.Name = "Series_View"
        Me.Series_View.Size = New System.Drawing.Size(60, 25)
        Me.Series_View.TabIndex = 58
        Me.Series_View.Text = "series"
        Me.ToolTip1.SetToolTip(Me.Series_View, "Select series to show/hide")
        Me.Series_View.UseVisualStyleBackColor = True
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
        ChartArea1.AxisX.IsStartedFromZero = False
        ChartArea1.AxisX.MajorGrid.Enabled = False
        ChartArea1.AxisX.MajorTickMark.Interval = 0.0R
        ChartArea1.BackColor = System.Drawing.Color.Transparent
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.ContextMenuStrip = Me.Menu_Limits
        Legend1.Alignment = System.Drawing.StringAlignment.Center
        Legend1.BackColor = System.Drawing.Color.Transparent
        Legend1.DockedToChartArea = "ChartArea1"
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.IsDockedInsideChartArea = False
        Legend1.Name = "Legend1"
        Legend1.Position.Auto = False
        Legend1.Position.Height = 10.0!
        Legend1.Position.Width = 99.0!
        Legend1.Position.X = 1.0!
        Legend1.Position.Y = 90.0!
        Legend1.TextWrapThreshold = 0
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(1, 110)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Series1.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Double]
        Series1.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Int32
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(695, 397)
        Me.Chart1.TabIndex = 19
        Me.Chart1.Text = "Chart1"
        '
        'Menu_Limits
        '
        Me.Menu_Limits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Limit_Window, Me.ZoomAxX})
        Me.Menu_Limits.Name = "ContextMenuStrip1"
        Me.Menu_Limits.Size = New System.Drawing.Size(254, 52)
        '
        'Limit_Window
        '
        Me.Limit_Window.Name = "Limit_Window"
        Me.Limit_Window.Size = New System.Drawing.Size(253, 24)
        Me.Limit_Window.Text = "View / Hide Limits options"
        '
        'ZoomAxX
        '
        Me.ZoomAxX.CheckOnClick = True
        Me.ZoomAxX.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Z1, Me.Z2, Me.Z5, Me.Z10, Me.Z20})
        Me.ZoomAxX.Name = "ZoomAxX"
        Me.ZoomAxX.Size = New System.Drawing.Size(253, 24)
        Me.ZoomAxX.Text = "Zoom"
        '
        'Z1
        '
        Me.Z1.Name = "Z1"
        Me.Z1.Size = New System.Drawing.Size(105, 24)
        Me.Z1.Tag = "1"
        Me.Z1.Text = "x 1"
        '
        'Z2
        '
        Me.Z2.Name = "Z2"
        Me.Z2.Size = New System.Drawing.Size(105, 24)
        Me.Z2.Tag = "2"
        Me.Z2.Text = "x 2"
        '
        'Z5
        '
        Me.Z5.Name = "Z5"
        Me.Z5.Size = New System.Drawing.Size(105, 24)
        Me.Z5.Tag = "5"
        Me.Z5.Text = "x 5"
        '
        'Z10
        '
        Me.Z10.Name = "Z10"
        Me.Z10.Size = New System.Drawing.Size(105, 24)
        Me.Z10.Tag = "10"
        Me.Z10.Text = "x 10"
        '
        'Z20
        '
        Me.Z20.Name = "Z20"
        Me.Z20.Size = New System.Drawing.Size(105, 24)
        Me.Z20.Tag = "20"
        Me.Z20.Text = "x 20"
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
        Me.GB_Size.Location = New System.Drawing.Point(458, 5)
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
        Me.Label5.BackColor = System.Drawing.Color.Transparent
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
        'C_Type
        '
        Me.C_Type.BackColor = System.Drawing.SystemColors.Control
        Me.C_Type.Controls.Add(Me.Label3)
        Me.C_Type.Controls.Add(Me.HS1)
        Me.C_Type.Controls.Add(Me.CT_Aranged)
        Me.C_Type.Controls.Add(Me.CT_Line)
        Me.C_Type.Enabled = False
        Me.C_Type.Location = New System.Drawing.Point(280, 74)
        Me.C_Type.Name = "C_Type"
        Me.C_Type.Size = New System.Drawing.Size(260, 30)
        Me.C_Type.TabIndex = 54
        Me.C_Type.TabStop = False
        Me.C_Type.Text = "Chart disposition"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(164, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Mk Sz=6"
        '
        'HS1
        '
        Me.HS1.LargeChange = 1
        Me.HS1.Location = New System.Drawing.Point(137, 2)
        Me.HS1.Maximum = 10
        Me.HS1.Minimum = 1
        Me.HS1.Name = "HS1"
        Me.HS1.Size = New System.Drawing.Size(108, 28)
        Me.HS1.TabIndex = 38
        Me.HS1.Value = 6
        '
        'CT_Aranged
        '
        Me.CT_Aranged.AutoSize = True
        Me.CT_Aranged.Checked = True
        Me.CT_Aranged.Location = New System.Drawing.Point(57, 12)
        Me.CT_Aranged.Name = "CT_Aranged"
        Me.CT_Aranged.Size = New System.Drawing.Size(94, 20)
        Me.CT_Aranged.TabIndex = 37
        Me.CT_Aranged.TabStop = True
        Me.CT_Aranged.Text = "Arranged"
        Me.CT_Aranged.UseVisualStyleBackColor = True
        '
        'CT_Line
        '
        Me.CT_Line.AutoSize = True
        Me.CT_Line.Location = New System.Drawing.Point(6, 12)
        Me.CT_Line.Name = "CT_Line"
        Me.CT_Line.Size = New System.Drawing.Size(59, 20)
        Me.CT_Line.TabIndex = 36
        Me.CT_Line.Text = "Line"
        Me.CT_Line.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(538, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 35)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Sites"
        '
        'Series_ListView
        '
        Me.Series_ListView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Series_ListView.BackgroundImageTiled = True
        Me.Series_ListView.CheckBoxes = True
        Me.Series_ListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Series})
        Me.Series_ListView.GridLines = True
        Me.Series_ListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem1.StateImageIndex = 0
        Me.Series_ListView.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.Series_ListView.Location = New System.Drawing.Point(537, 116)
        Me.Series_ListView.Name = "Series_ListView"
        Me.Series_ListView.Size = New System.Drawing.Size(155, 195)
        Me.Series_ListView.TabIndex = 60
        Me.Series_ListView.UseCompatibleStateImageBehavior = False
        Me.Series_ListView.Visible = False
        '
        'Series
        '
        Me.Series.Text = ""
        Me.Series.Width = 55
        '
        'CB1
        '
        Me.CB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CB1.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB1.AutoSize = True
        Me.CB1.Location = New System.Drawing.Point(634, 64)
        Me.CB1.Name = "CB1"
        Me.CB1.Size = New System.Drawing.Size(57, 26)
        Me.CB1.TabIndex = 64
        Me.CB1.Text = "limits"
        Me.CB1.UseVisualStyleBackColor = True
        '
        'CHR_SpAll
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(698, 508)
        Me.Controls.Add(Me.Series_View)
        Me.Controls.Add(Me.CB1)
        Me.Controls.Add(Me.Series_ListView)
        Me.Controls.Add(Me.Limits_Menu)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.C_Type)
        Me.Controls.Add(Me.GB_Size)
        Me.Controls.Add(Me.Record_Graphs)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Copier_Graph)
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
        Me.MinimumSize = New System.Drawing.Size(714, 547)
        Me.Name = "CHR_SpAll"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Specific allels representation"
        Me.Menu_LoadSaveLimits.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Menu_Limits.ResumeLayout(False)
        Me.GB_Size.ResumeLayout(False)
        Me.GB_Size.PerformLayout()
        Me.C_Type.ResumeLayout(False)
        Me.C_Type.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Copier_Graph As System.Windows.Forms.Button
    Public WithEvents Input_File As System.Windows.Forms.Button
    Public WithEvents FichDis As System.Windows.Forms.Label
    Friend WithEvents Units As System.Windows.Forms.ComboBox
    Friend WithEvents Chroms As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Record_Graphs As System.Windows.Forms.Button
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
    Friend WithEvents C_Type As System.Windows.Forms.GroupBox
    Friend WithEvents CT_Aranged As System.Windows.Forms.RadioButton
    Friend WithEvents CT_Line As System.Windows.Forms.RadioButton
    Friend WithEvents HS1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Menu_Limits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Limit_Window As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomAxX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Z1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Z2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Z5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Z10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Z20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Limits_Menu As System.Windows.Forms.Button
    Friend WithEvents Menu_LoadSaveLimits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Limits_Load_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Limits_Save_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Limits_Save_As_NEW_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Series_View As System.Windows.Forms.Button
    Friend WithEvents Series_ListView As System.Windows.Forms.ListView
    Friend WithEvents Series As System.Windows.Forms.ColumnHeader
    Friend WithEvents CB1 As System.Windows.Forms.CheckBox
End Class
