<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_Cons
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
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Run_Procs = New System.Windows.Forms.Button()
        Me.Info_Stats = New System.Windows.Forms.Button()
        Me.DataGrid_1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cons_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Acc_List = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Min_Acc_Nb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cs_Percent = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cs_Ajout = New System.Windows.Forms.Button()
        Me.Cs_Suppr = New System.Windows.Forms.Button()
        Me.Cs_Edit = New System.Windows.Forms.Button()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.File_VCF = New System.Windows.Forms.Label()
        Me.Count = New System.Windows.Forms.Label()
        Me.Sel_ACC = New System.Windows.Forms.GroupBox()
        Me.GB_Run = New System.Windows.Forms.GroupBox()
        Me.Output_File = New System.Windows.Forms.Button()
        Me.File_SNP = New System.Windows.Forms.Label()
        Me.File_PLC = New System.Windows.Forms.Label()
        Me.PLC_File = New System.Windows.Forms.Button()
        CType(Me.DataGrid_1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Run_Procs.Location = New System.Drawing.Point(72, 76)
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
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DataGrid_1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle21
        Me.DataGrid_1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGrid_1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGrid_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGrid_1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.DataGrid_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGrid_1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.Cons_Name, Me.Acc_List, Me.Min_Acc_Nb, Me.Cs_Percent})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.NullValue = Nothing
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_1.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGrid_1.Location = New System.Drawing.Point(6, 48)
        Me.DataGrid_1.MultiSelect = False
        Me.DataGrid_1.Name = "DataGrid_1"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid_1.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.DataGrid_1.RowHeadersVisible = False
        Me.DataGrid_1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.NullValue = Nothing
        Me.DataGrid_1.RowsDefaultCellStyle = DataGridViewCellStyle19
        Me.DataGrid_1.RowTemplate.DefaultCellStyle.NullValue = Nothing
        Me.DataGrid_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGrid_1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGrid_1.Size = New System.Drawing.Size(540, 209)
        Me.DataGrid_1.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.DataGrid_1, "List of trees to re-label")
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "N°"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.Width = 25
        '
        'Cons_Name
        '
        Me.Cons_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Cons_Name.DefaultCellStyle = DataGridViewCellStyle1
        Me.Cons_Name.Frozen = True
        Me.Cons_Name.HeaderText = "Consensus name"
        Me.Cons_Name.Name = "Cons_Name"
        Me.Cons_Name.ReadOnly = True
        Me.Cons_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Cons_Name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Cons_Name.ToolTipText = "Enter the name of the consensus accession"
        Me.Cons_Name.Width = 160
        '
        'Acc_List
        '
        Me.Acc_List.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Acc_List.Frozen = True
        Me.Acc_List.HeaderText = "Accessions list"
        Me.Acc_List.Name = "Acc_List"
        Me.Acc_List.ReadOnly = True
        Me.Acc_List.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Acc_List.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Acc_List.Width = 160
        '
        'Min_Acc_Nb
        '
        Me.Min_Acc_Nb.HeaderText = "Min Acc Nb"
        Me.Min_Acc_Nb.Name = "Min_Acc_Nb"
        Me.Min_Acc_Nb.ReadOnly = True
        Me.Min_Acc_Nb.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Min_Acc_Nb.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Min_Acc_Nb.Width = 78
        '
        'Cs_Percent
        '
        Me.Cs_Percent.HeaderText = "% consensus"
        Me.Cs_Percent.Name = "Cs_Percent"
        Me.Cs_Percent.ReadOnly = True
        Me.Cs_Percent.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Cs_Percent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Cs_Percent.Width = 84
        '
        'Cs_Ajout
        '
        Me.Cs_Ajout.BackColor = System.Drawing.SystemColors.Control
        Me.Cs_Ajout.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cs_Ajout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cs_Ajout.Image = My.Resources.Images_24x24.PLUS
        Me.Cs_Ajout.Location = New System.Drawing.Point(6, 17)
        Me.Cs_Ajout.Name = "Cs_Ajout"
        Me.Cs_Ajout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cs_Ajout.Size = New System.Drawing.Size(30, 30)
        Me.Cs_Ajout.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.Cs_Ajout, "Add a consensus")
        Me.Cs_Ajout.UseVisualStyleBackColor = True
        '
        'Cs_Suppr
        '
        Me.Cs_Suppr.BackColor = System.Drawing.SystemColors.Control
        Me.Cs_Suppr.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cs_Suppr.Enabled = False
        Me.Cs_Suppr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cs_Suppr.Image = My.Resources.Images_24x24.MINUS
        Me.Cs_Suppr.Location = New System.Drawing.Point(76, 17)
        Me.Cs_Suppr.Name = "Cs_Suppr"
        Me.Cs_Suppr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cs_Suppr.Size = New System.Drawing.Size(30, 30)
        Me.Cs_Suppr.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.Cs_Suppr, "Remove selected consensus")
        Me.Cs_Suppr.UseVisualStyleBackColor = True
        '
        'Cs_Edit
        '
        Me.Cs_Edit.BackColor = System.Drawing.SystemColors.Control
        Me.Cs_Edit.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cs_Edit.Enabled = False
        Me.Cs_Edit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cs_Edit.Image = My.Resources.Images_24x24.EditDocument
        Me.Cs_Edit.Location = New System.Drawing.Point(42, 17)
        Me.Cs_Edit.Name = "Cs_Edit"
        Me.Cs_Edit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cs_Edit.Size = New System.Drawing.Size(30, 30)
        Me.Cs_Edit.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.Cs_Edit, "Remove selected consensus")
        Me.Cs_Edit.UseVisualStyleBackColor = True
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
        Me.Count.Location = New System.Drawing.Point(12, 128)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(245, 96)
        Me.Count.TabIndex = 2
        Me.Count.Text = "Waiting..."
        Me.Count.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Sel_ACC
        '
        Me.Sel_ACC.Controls.Add(Me.Cs_Edit)
        Me.Sel_ACC.Controls.Add(Me.DataGrid_1)
        Me.Sel_ACC.Controls.Add(Me.Cs_Ajout)
        Me.Sel_ACC.Controls.Add(Me.Cs_Suppr)
        Me.Sel_ACC.Enabled = False
        Me.Sel_ACC.Location = New System.Drawing.Point(6, 111)
        Me.Sel_ACC.Name = "Sel_ACC"
        Me.Sel_ACC.Size = New System.Drawing.Size(564, 272)
        Me.Sel_ACC.TabIndex = 9
        Me.Sel_ACC.TabStop = False
        Me.Sel_ACC.Text = "Accessions selection to construct consensus"
        '
        'GB_Run
        '
        Me.GB_Run.Controls.Add(Me.Run_Procs)
        Me.GB_Run.Controls.Add(Me.Count)
        Me.GB_Run.Controls.Add(Me.Output_File)
        Me.GB_Run.Controls.Add(Me.File_SNP)
        Me.GB_Run.Enabled = False
        Me.GB_Run.Location = New System.Drawing.Point(10, 395)
        Me.GB_Run.Name = "GB_Run"
        Me.GB_Run.Size = New System.Drawing.Size(401, 232)
        Me.GB_Run.TabIndex = 4
        Me.GB_Run.TabStop = False
        Me.GB_Run.Text = "Genotype file options"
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
        Me.Output_File.Size = New System.Drawing.Size(158, 25)
        Me.Output_File.TabIndex = 0
        Me.Output_File.Text = "Save new SNP file as..."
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
        'SNP_Cons
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(587, 634)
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
        Me.Name = "SNP_Cons"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create New Accession consnensus from SNP's"
        CType(Me.DataGrid_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sel_ACC.ResumeLayout(False)
        Me.GB_Run.ResumeLayout(False)
        Me.GB_Run.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents GB_Run As System.Windows.Forms.GroupBox
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Sel_ACC As System.Windows.Forms.GroupBox
    Public WithEvents File_PLC As System.Windows.Forms.Label
    Public WithEvents File_SNP As System.Windows.Forms.Label
    Public WithEvents Output_File As System.Windows.Forms.Button
    Public WithEvents PLC_File As System.Windows.Forms.Button
    Friend WithEvents Info_Stats As System.Windows.Forms.Button
    Friend WithEvents DataGrid_1 As System.Windows.Forms.DataGridView
    Public WithEvents Cs_Ajout As System.Windows.Forms.Button
    Public WithEvents Cs_Suppr As System.Windows.Forms.Button
    Public WithEvents Cs_Edit As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cons_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Acc_List As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Min_Acc_Nb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cs_Percent As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
