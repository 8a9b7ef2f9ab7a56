<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Graph_Window
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.FichDis = New System.Windows.Forms.Label()
        Me.Info_Stats = New System.Windows.Forms.Button()
        Me.FichId = New System.Windows.Forms.Button()
        Me.FichIdent = New System.Windows.Forms.Label()
        Me.ListVar = New System.Windows.Forms.ComboBox()
        Me.Chroms = New System.Windows.Forms.ComboBox()
        Me.Vars = New System.Windows.Forms.ComboBox()
        Me.V_Abs = New System.Windows.Forms.RadioButton()
        Me.V_Percent = New System.Windows.Forms.RadioButton()
        Me.Units = New System.Windows.Forms.ComboBox()
        Me.ACC_Page = New System.Windows.Forms.ComboBox()
        Me.M_Prev = New System.Windows.Forms.Button()
        Me.M_Next = New System.Windows.Forms.Button()
        Me.L_Acc = New System.Windows.Forms.Label()
        Me.Record_Graphs = New System.Windows.Forms.Button()
        Me.Copier_Graph = New System.Windows.Forms.Button()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Input_File.SetBounds(4, 4, 90, 24) : Me.Input_File.Text = "Window file"
        Me.FichDis.SetBounds(98, 8, 300, 18) : Me.FichDis.Text = "No selected file..."
        Me.Info_Stats.SetBounds(402, 4, 28, 24) : Me.Info_Stats.Image = My.Resources.Images_24x24.Info_New
        Me.FichId.SetBounds(4, 32, 90, 24) : Me.FichId.Text = "Identifiers" : Me.FichId.Enabled = False
        Me.FichIdent.SetBounds(98, 36, 200, 18) : Me.FichIdent.Text = "No selected file..."
        Me.ListVar.SetBounds(302, 32, 128, 21) : Me.ListVar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList : Me.ListVar.Enabled = False
        Me.Chroms.SetBounds(4, 60, 90, 21) : Me.Chroms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Vars.SetBounds(98, 60, 90, 21) : Me.Vars.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.V_Abs.SetBounds(192, 60, 60, 21) : Me.V_Abs.Text = "Values" : Me.V_Abs.Checked = True
        Me.V_Percent.SetBounds(256, 60, 70, 21) : Me.V_Percent.Text = "% of NB"
        Me.Units.SetBounds(434, 4, 120, 21) : Me.Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList : Me.Units.Sorted = True
        Me.ACC_Page.SetBounds(434, 32, 50, 21) : Me.ACC_Page.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.M_Prev.SetBounds(488, 32, 28, 24) : Me.M_Prev.Image = My.Resources.Images_24x24.Left_Arrows
        Me.M_Next.SetBounds(520, 32, 28, 24) : Me.M_Next.Image = My.Resources.Images_24x24.Right_Arrows
        Me.L_Acc.SetBounds(434, 60, 120, 18)
        Me.Record_Graphs.SetBounds(558, 4, 28, 24) : Me.Record_Graphs.Image = My.Resources.Images_24x24.SaveHL
        Me.Copier_Graph.SetBounds(558, 32, 28, 24) : Me.Copier_Graph.Image = My.Resources.Images_24x24.Copy
        Me.Chart1.SetBounds(1, 86, 680, 460)
        Me.Chart1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.Chart1.Legends.Add(New System.Windows.Forms.DataVisualization.Charting.Legend With {.Name = "Legend1"})
        Me.ClientSize = New System.Drawing.Size(682, 548)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Input_File, Me.FichDis, Me.Info_Stats, Me.FichId, Me.FichIdent, Me.ListVar, Me.Chroms, Me.Vars,
                             Me.V_Abs, Me.V_Percent, Me.Units, Me.ACC_Page, Me.M_Prev, Me.M_Next, Me.L_Acc, Me.Record_Graphs, Me.Copier_Graph, Me.Chart1})
        Me.Name = "Graph_Window"
        Me.Text = "Window statistics by Accession / Chromosome"
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents Input_File As System.Windows.Forms.Button
    Friend WithEvents FichDis As System.Windows.Forms.Label
    Friend WithEvents Info_Stats As System.Windows.Forms.Button
    Friend WithEvents FichId As System.Windows.Forms.Button
    Friend WithEvents FichIdent As System.Windows.Forms.Label
    Friend WithEvents ListVar As System.Windows.Forms.ComboBox
    Friend WithEvents Chroms As System.Windows.Forms.ComboBox
    Friend WithEvents Vars As System.Windows.Forms.ComboBox
    Friend WithEvents V_Abs As System.Windows.Forms.RadioButton
    Friend WithEvents V_Percent As System.Windows.Forms.RadioButton
    Friend WithEvents Units As System.Windows.Forms.ComboBox
    Friend WithEvents ACC_Page As System.Windows.Forms.ComboBox
    Friend WithEvents M_Prev As System.Windows.Forms.Button
    Friend WithEvents M_Next As System.Windows.Forms.Button
    Friend WithEvents L_Acc As System.Windows.Forms.Label
    Friend WithEvents Record_Graphs As System.Windows.Forms.Button
    Friend WithEvents Copier_Graph As System.Windows.Forms.Button
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
End Class
