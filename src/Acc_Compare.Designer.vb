<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Acc_Compare
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Input_File As System.Windows.Forms.Button
    Public WithEvents File_VCF As System.Windows.Forms.Label
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents GB_Run As System.Windows.Forms.GroupBox
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Sel_ACC As System.Windows.Forms.GroupBox
    Public WithEvents File_SNP As System.Windows.Forms.Label
    Public WithEvents Output_File As System.Windows.Forms.Button
    Friend WithEvents DataGrid_1 As System.Windows.Forms.DataGridView
    Public WithEvents Cs_Ajout As System.Windows.Forms.Button
    Public WithEvents Cs_Suppr As System.Windows.Forms.Button
    Public WithEvents Cs_Edit As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Name1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Num1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Name2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Num2 As System.Windows.Forms.DataGridViewTextBoxColumn

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Run_Procs = New System.Windows.Forms.Button()
        Me.DataGrid_1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Name1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Num1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Name2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Num2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.DataGrid_1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.Name1, Me.Num1, Me.Name2, Me.Num2})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid_1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGrid_1.Location = New System.Drawing.Point(6, 48)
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
        Me.DataGrid_1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGrid_1.Size = New System.Drawing.Size(540, 281)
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
        'Name1
        '
        Me.Name1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Name1.DefaultCellStyle = DataGridViewCellStyle5
        Me.Name1.Frozen = True
        Me.Name1.HeaderText = "Acc #1 name"
        Me.Name1.Name = "Name1"
        Me.Name1.ReadOnly = True
        Me.Name1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Name1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Name1.Width = 160
        '
        'Num1
        '
        Me.Num1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Num1.Frozen = True
        Me.Num1.HeaderText = "Acc #1 num"
        Me.Num1.Name = "Num1"
        Me.Num1.ReadOnly = True
        Me.Num1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Num1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Num1.Width = 78
        '
        'Name2
        '
        Me.Name2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Name2.DefaultCellStyle = DataGridViewCellStyle6
        Me.Name2.HeaderText = "Acc #2 name"
        Me.Name2.Name = "Name2"
        Me.Name2.ReadOnly = True
        Me.Name2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Name2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Name2.Width = 160
        '
        'Num2
        '
        Me.Num2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Num2.HeaderText = "Acc #2 num"
        Me.Num2.Name = "Num2"
        Me.Num2.ReadOnly = True
        Me.Num2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Num2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Num2.Width = 78
        '
        'Cs_Ajout
        '
        Me.Cs_Ajout.BackColor = System.Drawing.SystemColors.Control
        Me.Cs_Ajout.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cs_Ajout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cs_Ajout.Image = CType(My.Resources.Images_24x24.PLUS, System.Drawing.Image)
        Me.Cs_Ajout.Location = New System.Drawing.Point(6, 17)
        Me.Cs_Ajout.Name = "Cs_Ajout"
        Me.Cs_Ajout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cs_Ajout.Size = New System.Drawing.Size(30, 30)
        Me.Cs_Ajout.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.Cs_Ajout, "Add an accession pair")
        Me.Cs_Ajout.UseVisualStyleBackColor = True
        '
        'Cs_Suppr
        '
        Me.Cs_Suppr.BackColor = System.Drawing.SystemColors.Control
        Me.Cs_Suppr.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cs_Suppr.Enabled = False
        Me.Cs_Suppr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cs_Suppr.Image = CType(My.Resources.Images_24x24.MINUS, System.Drawing.Image)
        Me.Cs_Suppr.Location = New System.Drawing.Point(76, 17)
        Me.Cs_Suppr.Name = "Cs_Suppr"
        Me.Cs_Suppr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cs_Suppr.Size = New System.Drawing.Size(30, 30)
        Me.Cs_Suppr.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.Cs_Suppr, "Remove selected  selected accession pair")
        Me.Cs_Suppr.UseVisualStyleBackColor = True
        '
        'Cs_Edit
        '
        Me.Cs_Edit.BackColor = System.Drawing.SystemColors.Control
        Me.Cs_Edit.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cs_Edit.Enabled = False
        Me.Cs_Edit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cs_Edit.Image = CType(My.Resources.Images_24x24.EditDocument, System.Drawing.Image)
        Me.Cs_Edit.Location = New System.Drawing.Point(42, 17)
        Me.Cs_Edit.Name = "Cs_Edit"
        Me.Cs_Edit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cs_Edit.Size = New System.Drawing.Size(30, 30)
        Me.Cs_Edit.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.Cs_Edit, "Modify selected accession pair")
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
        Me.Input_File.Size = New System.Drawing.Size(183, 25)
        Me.Input_File.TabIndex = 0
        Me.Input_File.Text = "SNP-TELLAVEL Genotype input file"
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
        Me.Sel_ACC.Location = New System.Drawing.Point(10, 54)
        Me.Sel_ACC.Name = "Sel_ACC"
        Me.Sel_ACC.Size = New System.Drawing.Size(564, 335)
        Me.Sel_ACC.TabIndex = 9
        Me.Sel_ACC.TabStop = False
        Me.Sel_ACC.Text = "Selection of accession pairs to compare"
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
        Me.GB_Run.Text = "Result file options"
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
        Me.Output_File.Size = New System.Drawing.Size(193, 25)
        Me.Output_File.TabIndex = 0
        Me.Output_File.Text = "Save new TXT result file as..."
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
        'Acc_Compare
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(587, 634)
        Me.Controls.Add(Me.Sel_ACC)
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
        Me.Name = "Acc_Compare"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pairs of Accession genotype comparison from SNP genotype VCF file"
        CType(Me.DataGrid_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sel_ACC.ResumeLayout(False)
        Me.GB_Run.ResumeLayout(False)
        Me.GB_Run.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
