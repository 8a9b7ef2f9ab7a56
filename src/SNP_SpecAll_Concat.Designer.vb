<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_SpecAll_Concat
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

    Public ToolTip1 As System.Windows.Forms.ToolTip

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Run_Procs = New System.Windows.Forms.Button
        Me.Info_Stats = New System.Windows.Forms.Button
        Me.DataGrid_1 = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SP_File = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Group_List = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Cs_Ajout = New System.Windows.Forms.Button
        Me.Cs_Suppr = New System.Windows.Forms.Button
        Me.Cs_Edit = New System.Windows.Forms.Button
        Me.Count = New System.Windows.Forms.Label
        Me.Sel_ACC = New System.Windows.Forms.GroupBox
        Me.GB_Run = New System.Windows.Forms.GroupBox
        Me.Output_File = New System.Windows.Forms.Button
        Me.File_SNP = New System.Windows.Forms.Label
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
        Me.Info_Stats.Location = New System.Drawing.Point(482, 415)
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
        Me.DataGrid_1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.SP_File, Me.Group_List})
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid_1.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGrid_1.RowHeadersVisible = False
        Me.DataGrid_1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.NullValue = Nothing
        Me.DataGrid_1.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGrid_1.RowTemplate.DefaultCellStyle.NullValue = Nothing
        Me.DataGrid_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGrid_1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGrid_1.Size = New System.Drawing.Size(680, 209)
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
        'SP_File
        '
        Me.SP_File.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.SP_File.DefaultCellStyle = DataGridViewCellStyle6
        Me.SP_File.Frozen = True
        Me.SP_File.HeaderText = "SP_All file"
        Me.SP_File.Name = "SP_File"
        Me.SP_File.ReadOnly = True
        Me.SP_File.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SP_File.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SP_File.ToolTipText = "Enter the name of the consensus accession"
        Me.SP_File.Width = 450
        '
        'Group_List
        '
        Me.Group_List.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Group_List.Frozen = True
        Me.Group_List.HeaderText = "Selected Group"
        Me.Group_List.Name = "Group_List"
        Me.Group_List.ReadOnly = True
        Me.Group_List.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Group_List.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Group_List.Width = 200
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
        Me.ToolTip1.SetToolTip(Me.Cs_Ajout, "Add a 'spAll' file")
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
        Me.ToolTip1.SetToolTip(Me.Cs_Suppr, "Remove selected 'spAll' file")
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
        Me.ToolTip1.SetToolTip(Me.Cs_Edit, "Edit selected 'spAll' file")
        Me.Cs_Edit.UseVisualStyleBackColor = True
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
        Me.Sel_ACC.Location = New System.Drawing.Point(1, 3)
        Me.Sel_ACC.Name = "Sel_ACC"
        Me.Sel_ACC.Size = New System.Drawing.Size(695, 272)
        Me.Sel_ACC.TabIndex = 9
        Me.Sel_ACC.TabStop = False
        Me.Sel_ACC.Text = "Contrast selection for concanated specific allels"
        '
        'GB_Run
        '
        Me.GB_Run.Controls.Add(Me.Run_Procs)
        Me.GB_Run.Controls.Add(Me.Count)
        Me.GB_Run.Controls.Add(Me.Output_File)
        Me.GB_Run.Controls.Add(Me.File_SNP)
        Me.GB_Run.Enabled = False
        Me.GB_Run.Location = New System.Drawing.Point(7, 281)
        Me.GB_Run.Name = "GB_Run"
        Me.GB_Run.Size = New System.Drawing.Size(401, 232)
        Me.GB_Run.TabIndex = 4
        Me.GB_Run.TabStop = False
        Me.GB_Run.Text = "Concatenated specific allels file"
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
        Me.Output_File.Size = New System.Drawing.Size(214, 25)
        Me.Output_File.TabIndex = 0
        Me.Output_File.Text = "Save new Specific allels file as..."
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
        'SNP_SpecAll_Concat
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(699, 634)
        Me.Controls.Add(Me.Info_Stats)
        Me.Controls.Add(Me.Sel_ACC)
        Me.Controls.Add(Me.GB_Run)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(290, 123)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SNP_SpecAll_Concat"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create a concatenated specific alles file"
        CType(Me.DataGrid_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sel_ACC.ResumeLayout(False)
        Me.GB_Run.ResumeLayout(False)
        Me.GB_Run.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents GB_Run As System.Windows.Forms.GroupBox
    Public WithEvents Run_Procs As System.Windows.Forms.Button
    Friend WithEvents Sel_ACC As System.Windows.Forms.GroupBox
    Public WithEvents File_SNP As System.Windows.Forms.Label
    Public WithEvents Output_File As System.Windows.Forms.Button
    Friend WithEvents Info_Stats As System.Windows.Forms.Button
    Friend WithEvents DataGrid_1 As System.Windows.Forms.DataGridView
    Public WithEvents Cs_Ajout As System.Windows.Forms.Button
    Public WithEvents Cs_Suppr As System.Windows.Forms.Button
    Public WithEvents Cs_Edit As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SP_File As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Group_List As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
