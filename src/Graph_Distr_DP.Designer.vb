Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Graph_Distr_DP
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
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Copier_Graph = New System.Windows.Forms.Button()
        Me.Record_Graphs = New System.Windows.Forms.Button()
        Me.M_Next = New System.Windows.Forms.Button()
        Me.M_Prev = New System.Windows.Forms.Button()
        Me.Info_Stats = New System.Windows.Forms.Button()
        Me.FichId = New System.Windows.Forms.Button()
        Me.ListVar = New System.Windows.Forms.ComboBox()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.FichDis = New System.Windows.Forms.Label()
        Me.Units = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.G_Type = New System.Windows.Forms.GroupBox()
        Me.Mx_Val = New System.Windows.Forms.MaskedTextBox()
        Me.Mx_Perc = New System.Windows.Forms.ComboBox()
        Me.V_Percent = New System.Windows.Forms.RadioButton()
        Me.V_Abs = New System.Windows.Forms.RadioButton()
        Me.L_Acc = New System.Windows.Forms.Label()
        Me.ACC_Page = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FichIdent = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.G_Type.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Copier_Graph
        '
        Me.Copier_Graph.Image = My.Resources.Images_24x24.Copy
        Me.Copier_Graph.Location = New System.Drawing.Point(238, 40)
        Me.Copier_Graph.Name = "Copier_Graph"
        Me.Copier_Graph.Size = New System.Drawing.Size(30, 30)
        Me.Copier_Graph.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.Copier_Graph, "Copy current graph  to clipboard (Left click=EMF / Right click=BMP)")
        Me.Copier_Graph.UseVisualStyleBackColor = True
        '
        'Record_Graphs
        '
        Me.Record_Graphs.Image = My.Resources.Images_24x24.SaveHL
        Me.Record_Graphs.Location = New System.Drawing.Point(274, 38)
        Me.Record_Graphs.Name = "Record_Graphs"
        Me.Record_Graphs.Size = New System.Drawing.Size(30, 30)
        Me.Record_Graphs.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.Record_Graphs, "Record graphs in EMF format:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Left click = Current view" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Right click = " & _
        "1 file by accession - All Chromosomes")
        Me.Record_Graphs.UseVisualStyleBackColor = True
        '
        'M_Next
        '
        Me.M_Next.BackColor = System.Drawing.SystemColors.Control
        Me.M_Next.Cursor = System.Windows.Forms.Cursors.Default
        Me.M_Next.ForeColor = System.Drawing.SystemColors.ControlText
        Me.M_Next.Image = My.Resources.Images_24x24.Right_Arrows
        Me.M_Next.Location = New System.Drawing.Point(160, 35)
        Me.M_Next.Name = "M_Next"
        Me.M_Next.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.M_Next.Size = New System.Drawing.Size(38, 38)
        Me.M_Next.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.M_Next, "Next accession(s)")
        Me.M_Next.UseVisualStyleBackColor = True
        '
        'M_Prev
        '
        Me.M_Prev.BackColor = System.Drawing.SystemColors.Control
        Me.M_Prev.Cursor = System.Windows.Forms.Cursors.Default
        Me.M_Prev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.M_Prev.Image = My.Resources.Images_24x24.Left_Arrows
        Me.M_Prev.Location = New System.Drawing.Point(6, 34)
        Me.M_Prev.Name = "M_Prev"
        Me.M_Prev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.M_Prev.Size = New System.Drawing.Size(38, 38)
        Me.M_Prev.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.M_Prev, "Previous accession(s)")
        Me.M_Prev.UseVisualStyleBackColor = True
        '
        'Info_Stats
        '
        Me.Info_Stats.Image = My.Resources.Images_24x24.Info_New
        Me.Info_Stats.Location = New System.Drawing.Point(319, 50)
        Me.Info_Stats.Name = "Info_Stats"
        Me.Info_Stats.Size = New System.Drawing.Size(30, 30)
        Me.Info_Stats.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.Info_Stats, "View info on input data file")
        Me.Info_Stats.UseVisualStyleBackColor = True
        '
        'FichId
        '
        Me.FichId.BackColor = System.Drawing.SystemColors.Control
        Me.FichId.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichId.Enabled = False
        Me.FichId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichId.Location = New System.Drawing.Point(4, 67)
        Me.FichId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.FichId.Name = "FichId"
        Me.FichId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichId.Size = New System.Drawing.Size(88, 25)
        Me.FichId.TabIndex = 46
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
        Me.ListVar.Location = New System.Drawing.Point(358, 82)
        Me.ListVar.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ListVar.Name = "ListVar"
        Me.ListVar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListVar.Size = New System.Drawing.Size(178, 20)
        Me.ListVar.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.ListVar, "Select Identifier for units")
        Me.ListVar.Visible = False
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
        Me.Input_File.Size = New System.Drawing.Size(136, 25)
        Me.Input_File.TabIndex = 12
        Me.Input_File.Text = "Input TELLAVEL result file"
        Me.Input_File.UseVisualStyleBackColor = True
        '
        'FichDis
        '
        Me.FichDis.AutoSize = True
        Me.FichDis.BackColor = System.Drawing.SystemColors.Control
        Me.FichDis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichDis.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichDis.ForeColor = System.Drawing.Color.Blue
        Me.FichDis.Location = New System.Drawing.Point(143, 6)
        Me.FichDis.Name = "FichDis"
        Me.FichDis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichDis.Size = New System.Drawing.Size(115, 14)
        Me.FichDis.TabIndex = 13
        Me.FichDis.Text = "No selected file..."
        Me.FichDis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Units
        '
        Me.Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Units.Enabled = False
        Me.Units.FormattingEnabled = True
        Me.Units.Location = New System.Drawing.Point(98, 27)
        Me.Units.Name = "Units"
        Me.Units.Size = New System.Drawing.Size(252, 20)
        Me.Units.Sorted = True
        Me.Units.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 12)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Accession"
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
        ChartArea1.AxisX.MajorTickMark.Interval = 0R
        ChartArea1.BackColor = System.Drawing.Color.Transparent
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Alignment = System.Drawing.StringAlignment.Center
        Legend1.BackColor = System.Drawing.Color.Transparent
        Legend1.DockedToChartArea = "ChartArea1"
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.IsDockedInsideChartArea = False
        Legend1.LegendStyle = System.Windows.Forms.DataVisualization.Charting.LegendStyle.Column
        Legend1.Name = "Legend1"
        Legend1.Position.Auto = False
        Legend1.Position.Height = 10.0!
        Legend1.Position.Width = 99.0!
        Legend1.Position.X = 1.0!
        Legend1.Position.Y = 90.0!
        Legend1.TextWrapThreshold = 0
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(1, 105)
        Me.Chart1.Name = "Chart1"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Series1.XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.[Double]
        Series1.YValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.Int32
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Size = New System.Drawing.Size(681, 466)
        Me.Chart1.TabIndex = 19
        Me.Chart1.Text = "Chart1"
        '
        'G_Type
        '
        Me.G_Type.Controls.Add(Me.Mx_Val)
        Me.G_Type.Controls.Add(Me.Mx_Perc)
        Me.G_Type.Controls.Add(Me.V_Percent)
        Me.G_Type.Controls.Add(Me.V_Abs)
        Me.G_Type.Controls.Add(Me.L_Acc)
        Me.G_Type.Controls.Add(Me.M_Prev)
        Me.G_Type.Controls.Add(Me.M_Next)
        Me.G_Type.Controls.Add(Me.Record_Graphs)
        Me.G_Type.Controls.Add(Me.Copier_Graph)
        Me.G_Type.Enabled = False
        Me.G_Type.Location = New System.Drawing.Point(356, 2)
        Me.G_Type.Name = "G_Type"
        Me.G_Type.Size = New System.Drawing.Size(326, 76)
        Me.G_Type.TabIndex = 20
        Me.G_Type.TabStop = False
        Me.G_Type.Text = "Data type"
        '
        'Mx_Val
        '
        Me.Mx_Val.AllowPromptAsInput = False
        Me.Mx_Val.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.Mx_Val.Location = New System.Drawing.Point(74, 11)
        Me.Mx_Val.Name = "Mx_Val"
        Me.Mx_Val.PromptChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.Mx_Val.Size = New System.Drawing.Size(73, 20)
        Me.Mx_Val.TabIndex = 25
        Me.Mx_Val.Text = "0"
        Me.Mx_Val.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Mx_Perc
        '
        Me.Mx_Perc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Mx_Perc.Enabled = False
        Me.Mx_Perc.FormattingEnabled = True
        Me.Mx_Perc.Location = New System.Drawing.Point(255, 12)
        Me.Mx_Perc.Name = "Mx_Perc"
        Me.Mx_Perc.Size = New System.Drawing.Size(54, 20)
        Me.Mx_Perc.TabIndex = 24
        '
        'V_Percent
        '
        Me.V_Percent.AutoSize = True
        Me.V_Percent.Location = New System.Drawing.Point(154, 13)
        Me.V_Percent.Name = "V_Percent"
        Me.V_Percent.Size = New System.Drawing.Size(73, 16)
        Me.V_Percent.TabIndex = 1
        Me.V_Percent.Text = "Values %"
        Me.V_Percent.UseVisualStyleBackColor = True
        '
        'V_Abs
        '
        Me.V_Abs.AutoSize = True
        Me.V_Abs.Checked = True
        Me.V_Abs.Location = New System.Drawing.Point(9, 13)
        Me.V_Abs.Name = "V_Abs"
        Me.V_Abs.Size = New System.Drawing.Size(61, 16)
        Me.V_Abs.TabIndex = 0
        Me.V_Abs.TabStop = True
        Me.V_Abs.Text = "Values"
        Me.V_Abs.UseVisualStyleBackColor = True
        '
        'L_Acc
        '
        Me.L_Acc.Location = New System.Drawing.Point(50, 43)
        Me.L_Acc.Name = "L_Acc"
        Me.L_Acc.Size = New System.Drawing.Size(104, 20)
        Me.L_Acc.TabIndex = 27
        Me.L_Acc.Text = "1 to 1"
        Me.L_Acc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ACC_Page
        '
        Me.ACC_Page.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ACC_Page.Enabled = False
        Me.ACC_Page.FormattingEnabled = True
        Me.ACC_Page.Location = New System.Drawing.Point(130, 48)
        Me.ACC_Page.Name = "ACC_Page"
        Me.ACC_Page.Size = New System.Drawing.Size(80, 20)
        Me.ACC_Page.TabIndex = 23
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 12)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Accession per page"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FichIdent
        '
        Me.FichIdent.AutoSize = True
        Me.FichIdent.BackColor = System.Drawing.SystemColors.Control
        Me.FichIdent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichIdent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichIdent.ForeColor = System.Drawing.Color.Blue
        Me.FichIdent.Location = New System.Drawing.Point(97, 72)
        Me.FichIdent.Name = "FichIdent"
        Me.FichIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichIdent.Size = New System.Drawing.Size(115, 14)
        Me.FichIdent.TabIndex = 48
        Me.FichIdent.Text = "No selected file..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(551, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 12)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "Label2"
        '
        'Graph_Distr_DP
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(684, 572)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FichIdent)
        Me.Controls.Add(Me.FichId)
        Me.Controls.Add(Me.ListVar)
        Me.Controls.Add(Me.Info_Stats)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ACC_Page)
        Me.Controls.Add(Me.G_Type)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Units)
        Me.Controls.Add(Me.Input_File)
        Me.Controls.Add(Me.FichDis)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(371, 324)
        Me.MinimumSize = New System.Drawing.Size(700, 610)
        Me.Name = "Graph_Distr_DP"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Distribution of Depth by Accession / Chromosome"
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.G_Type.ResumeLayout(False)
        Me.G_Type.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Copier_Graph As System.Windows.Forms.Button
    Public WithEvents Input_File As System.Windows.Forms.Button
    Public WithEvents FichDis As System.Windows.Forms.Label
    Friend WithEvents Units As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents G_Type As System.Windows.Forms.GroupBox
    Friend WithEvents V_Percent As System.Windows.Forms.RadioButton
    Friend WithEvents V_Abs As System.Windows.Forms.RadioButton
    Friend WithEvents Record_Graphs As System.Windows.Forms.Button
    Friend WithEvents ACC_Page As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents M_Next As System.Windows.Forms.Button
    Public WithEvents M_Prev As System.Windows.Forms.Button
    Friend WithEvents L_Acc As System.Windows.Forms.Label
    Friend WithEvents Mx_Perc As System.Windows.Forms.ComboBox
    Public WithEvents Mx_Val As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Info_Stats As System.Windows.Forms.Button
    Public WithEvents FichIdent As System.Windows.Forms.Label
    Public WithEvents FichId As System.Windows.Forms.Button
    Public WithEvents ListVar As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
