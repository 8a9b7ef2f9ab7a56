<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Choix_Individus_Cs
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

    Public WithEvents Valider As System.Windows.Forms.Button

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Valider = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Select_All = New System.Windows.Forms.Button
        Me.Select_Select = New System.Windows.Forms.Button
        Me.Unselect_Select = New System.Windows.Forms.Button
        Me.UnSelect_All = New System.Windows.Forms.Button
        Me.FichId = New System.Windows.Forms.Button
        Me.ListVar = New System.Windows.Forms.ComboBox
        Me.Annuler = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.NB_Tot = New System.Windows.Forms.Label
        Me.NB_D = New System.Windows.Forms.Label
        Me.NB_A = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Cs_Name = New System.Windows.Forms.TextBox
        Me.Min_Acc = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Sp_Percent = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Unit_Percent = New System.Windows.Forms.ComboBox
        Me.FichIdent = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.Min_Acc.SuspendLayout()
        Me.SuspendLayout()
        '
        'Valider
        '
        Me.Valider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Valider.BackColor = System.Drawing.SystemColors.Control
        Me.Valider.Cursor = System.Windows.Forms.Cursors.Default
        Me.Valider.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Valider.Location = New System.Drawing.Point(447, 178)
        Me.Valider.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Valider.Name = "Valider"
        Me.Valider.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Valider.Size = New System.Drawing.Size(95, 25)
        Me.Valider.TabIndex = 16
        Me.Valider.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.Valider, "Accept selection and close")
        Me.Valider.UseVisualStyleBackColor = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Select_All
        '
        Me.Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.Select_All.Enabled = False
        Me.Select_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Select_All.Image = Global.DraveNia.My.Resources.Images_24x24.Right_Arrows
        Me.Select_All.Location = New System.Drawing.Point(259, 244)
        Me.Select_All.Name = "Select_All"
        Me.Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Select_All.Size = New System.Drawing.Size(38, 38)
        Me.Select_All.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.Select_All, "Select all units")
        Me.Select_All.UseVisualStyleBackColor = True
        '
        'Select_Select
        '
        Me.Select_Select.BackColor = System.Drawing.SystemColors.Control
        Me.Select_Select.Cursor = System.Windows.Forms.Cursors.Default
        Me.Select_Select.Enabled = False
        Me.Select_Select.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Select_Select.Image = Global.DraveNia.My.Resources.Images_24x24.Right_Arrow
        Me.Select_Select.Location = New System.Drawing.Point(259, 205)
        Me.Select_Select.Name = "Select_Select"
        Me.Select_Select.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Select_Select.Size = New System.Drawing.Size(38, 38)
        Me.Select_Select.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.Select_Select, "Select highlighted units")
        Me.Select_Select.UseVisualStyleBackColor = True
        '
        'Unselect_Select
        '
        Me.Unselect_Select.BackColor = System.Drawing.SystemColors.Control
        Me.Unselect_Select.Cursor = System.Windows.Forms.Cursors.Default
        Me.Unselect_Select.Enabled = False
        Me.Unselect_Select.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Unselect_Select.Image = Global.DraveNia.My.Resources.Images_24x24.Left_Arrow
        Me.Unselect_Select.Location = New System.Drawing.Point(259, 136)
        Me.Unselect_Select.Name = "Unselect_Select"
        Me.Unselect_Select.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Unselect_Select.Size = New System.Drawing.Size(38, 38)
        Me.Unselect_Select.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.Unselect_Select, "Unselect highlighted units")
        Me.Unselect_Select.UseVisualStyleBackColor = True
        '
        'UnSelect_All
        '
        Me.UnSelect_All.BackColor = System.Drawing.SystemColors.Control
        Me.UnSelect_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.UnSelect_All.Enabled = False
        Me.UnSelect_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UnSelect_All.Image = Global.DraveNia.My.Resources.Images_24x24.Left_Arrows
        Me.UnSelect_All.Location = New System.Drawing.Point(259, 95)
        Me.UnSelect_All.Name = "UnSelect_All"
        Me.UnSelect_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UnSelect_All.Size = New System.Drawing.Size(38, 38)
        Me.UnSelect_All.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.UnSelect_All, "Unselect all units")
        Me.UnSelect_All.UseVisualStyleBackColor = True
        '
        'FichId
        '
        Me.FichId.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FichId.BackColor = System.Drawing.SystemColors.Control
        Me.FichId.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichId.Location = New System.Drawing.Point(9, 34)
        Me.FichId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.FichId.Name = "FichId"
        Me.FichId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichId.Size = New System.Drawing.Size(88, 25)
        Me.FichId.TabIndex = 11
        Me.FichId.Text = "Identifiers"
        Me.ToolTip1.SetToolTip(Me.FichId, "Select Identifier file")
        Me.FichId.UseVisualStyleBackColor = True
        '
        'ListVar
        '
        Me.ListVar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListVar.BackColor = System.Drawing.SystemColors.Window
        Me.ListVar.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListVar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ListVar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListVar.Location = New System.Drawing.Point(372, 39)
        Me.ListVar.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ListVar.Name = "ListVar"
        Me.ListVar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListVar.Size = New System.Drawing.Size(178, 20)
        Me.ListVar.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.ListVar, "Select Identifier for units")
        Me.ListVar.Visible = False
        '
        'Annuler
        '
        Me.Annuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Annuler.BackColor = System.Drawing.SystemColors.Control
        Me.Annuler.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annuler.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annuler.Location = New System.Drawing.Point(346, 178)
        Me.Annuler.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Annuler.Name = "Annuler"
        Me.Annuler.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annuler.Size = New System.Drawing.Size(95, 25)
        Me.Annuler.TabIndex = 15
        Me.Annuler.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.Annuler, "Cancel selection and close")
        Me.Annuler.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(9, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(73, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "UnSelected"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(491, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(58, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Selected"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NB_Tot
        '
        Me.NB_Tot.AutoSize = True
        Me.NB_Tot.BackColor = System.Drawing.SystemColors.Control
        Me.NB_Tot.Cursor = System.Windows.Forms.Cursors.Default
        Me.NB_Tot.ForeColor = System.Drawing.Color.Red
        Me.NB_Tot.Location = New System.Drawing.Point(262, 9)
        Me.NB_Tot.Name = "NB_Tot"
        Me.NB_Tot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NB_Tot.Size = New System.Drawing.Size(17, 12)
        Me.NB_Tot.TabIndex = 3
        Me.NB_Tot.Text = "??"
        Me.NB_Tot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NB_D
        '
        Me.NB_D.AutoSize = True
        Me.NB_D.BackColor = System.Drawing.SystemColors.Control
        Me.NB_D.Cursor = System.Windows.Forms.Cursors.Default
        Me.NB_D.ForeColor = System.Drawing.Color.Red
        Me.NB_D.Location = New System.Drawing.Point(90, 9)
        Me.NB_D.Name = "NB_D"
        Me.NB_D.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NB_D.Size = New System.Drawing.Size(17, 12)
        Me.NB_D.TabIndex = 1
        Me.NB_D.Text = "??"
        Me.NB_D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NB_A
        '
        Me.NB_A.AutoSize = True
        Me.NB_A.BackColor = System.Drawing.SystemColors.Control
        Me.NB_A.Cursor = System.Windows.Forms.Cursors.Default
        Me.NB_A.ForeColor = System.Drawing.Color.Red
        Me.NB_A.Location = New System.Drawing.Point(433, 9)
        Me.NB_A.Name = "NB_A"
        Me.NB_A.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NB_A.Size = New System.Drawing.Size(17, 12)
        Me.NB_A.TabIndex = 5
        Me.NB_A.Text = "??"
        Me.NB_A.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Cs_Name)
        Me.GroupBox1.Controls.Add(Me.Min_Acc)
        Me.GroupBox1.Controls.Add(Me.FichIdent)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Annuler)
        Me.GroupBox1.Controls.Add(Me.FichId)
        Me.GroupBox1.Controls.Add(Me.ListVar)
        Me.GroupBox1.Controls.Add(Me.Valider)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(2, 425)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(553, 212)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'Cs_Name
        '
        Me.Cs_Name.Location = New System.Drawing.Point(200, 68)
        Me.Cs_Name.Name = "Cs_Name"
        Me.Cs_Name.Size = New System.Drawing.Size(160, 20)
        Me.Cs_Name.TabIndex = 19
        '
        'Min_Acc
        '
        Me.Min_Acc.Controls.Add(Me.Label1)
        Me.Min_Acc.Controls.Add(Me.Sp_Percent)
        Me.Min_Acc.Controls.Add(Me.Label2)
        Me.Min_Acc.Controls.Add(Me.Unit_Percent)
        Me.Min_Acc.Location = New System.Drawing.Point(9, 92)
        Me.Min_Acc.Name = "Min_Acc"
        Me.Min_Acc.Size = New System.Drawing.Size(538, 76)
        Me.Min_Acc.TabIndex = 18
        Me.Min_Acc.TabStop = False
        Me.Min_Acc.Text = "For each site"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(339, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "% of identical genotype for consensus determination"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sp_Percent
        '
        Me.Sp_Percent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Sp_Percent.FormattingEnabled = True
        Me.Sp_Percent.Location = New System.Drawing.Point(455, 51)
        Me.Sp_Percent.Name = "Sp_Percent"
        Me.Sp_Percent.Size = New System.Drawing.Size(65, 20)
        Me.Sp_Percent.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(439, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Min number of accessions present for SNP consensus accession to be estimated"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Unit_Percent
        '
        Me.Unit_Percent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Unit_Percent.FormattingEnabled = True
        Me.Unit_Percent.Location = New System.Drawing.Point(455, 20)
        Me.Unit_Percent.Name = "Unit_Percent"
        Me.Unit_Percent.Size = New System.Drawing.Size(65, 20)
        Me.Unit_Percent.TabIndex = 1
        '
        'FichIdent
        '
        Me.FichIdent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FichIdent.AutoSize = True
        Me.FichIdent.BackColor = System.Drawing.SystemColors.Control
        Me.FichIdent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichIdent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichIdent.ForeColor = System.Drawing.Color.Blue
        Me.FichIdent.Location = New System.Drawing.Point(113, 38)
        Me.FichIdent.Name = "FichIdent"
        Me.FichIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichIdent.Size = New System.Drawing.Size(115, 14)
        Me.FichIdent.TabIndex = 17
        Me.FichIdent.Text = "No selected file..."
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(15, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(182, 32)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Accession consensus name"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Choix_Individus_Cs
        '
        Me.AcceptButton = Me.Valider
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annuler
        Me.ClientSize = New System.Drawing.Size(557, 639)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Select_All)
        Me.Controls.Add(Me.Select_Select)
        Me.Controls.Add(Me.Unselect_Select)
        Me.Controls.Add(Me.UnSelect_All)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NB_Tot)
        Me.Controls.Add(Me.NB_D)
        Me.Controls.Add(Me.NB_A)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(573, 625)
        Me.Name = "Choix_Individus_Cs"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.Text = "Unit Selection"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Min_Acc.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Select_All As System.Windows.Forms.Button
    Public WithEvents Select_Select As System.Windows.Forms.Button
    Public WithEvents Unselect_Select As System.Windows.Forms.Button
    Public WithEvents UnSelect_All As System.Windows.Forms.Button
    Public WithEvents FichId As System.Windows.Forms.Button
    Public WithEvents ListVar As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents NB_Tot As System.Windows.Forms.Label
    Public WithEvents NB_D As System.Windows.Forms.Label
    Public WithEvents NB_A As System.Windows.Forms.Label
    Public WithEvents Annuler As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents FichIdent As System.Windows.Forms.Label
    Friend WithEvents Min_Acc As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Sp_Percent As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Unit_Percent As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cs_Name As System.Windows.Forms.TextBox
End Class
