<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CHR_SpAll_Opt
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Val_Lim = New System.Windows.Forms.MaskedTextBox()
        Me.Modif = New System.Windows.Forms.Button()
        Me.Del = New System.Windows.Forms.Button()
        Me.LimValues = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Add = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Value:"
        '
        'Val_Lim
        '
        Me.Val_Lim.AllowPromptAsInput = False
        Me.Val_Lim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Val_Lim.Location = New System.Drawing.Point(52, 9)
        Me.Val_Lim.Name = "Val_Lim"
        Me.Val_Lim.Size = New System.Drawing.Size(65, 20)
        Me.Val_Lim.TabIndex = 5
        '
        'Modif
        '
        Me.Modif.BackColor = System.Drawing.SystemColors.Control
        Me.Modif.Cursor = System.Windows.Forms.Cursors.Default
        Me.Modif.Enabled = False
        Me.Modif.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Modif.Location = New System.Drawing.Point(10, 37)
        Me.Modif.Name = "Modif"
        Me.Modif.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Modif.Size = New System.Drawing.Size(109, 27)
        Me.Modif.TabIndex = 2
        Me.Modif.Text = "Modify Value"
        Me.Modif.UseVisualStyleBackColor = False
        '
        'Del
        '
        Me.Del.BackColor = System.Drawing.SystemColors.Control
        Me.Del.Cursor = System.Windows.Forms.Cursors.Default
        Me.Del.Enabled = False
        Me.Del.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Del.Location = New System.Drawing.Point(9, 104)
        Me.Del.Name = "Del"
        Me.Del.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Del.Size = New System.Drawing.Size(109, 27)
        Me.Del.TabIndex = 2
        Me.Del.Text = "Delete selected"
        Me.Del.UseVisualStyleBackColor = False
        '
        'LimValues
        '
        Me.LimValues.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.LimValues.FullRowSelect = True
        Me.LimValues.GridLines = True
        Me.LimValues.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LimValues.HideSelection = False
        Me.LimValues.Location = New System.Drawing.Point(131, 8)
        Me.LimValues.MultiSelect = False
        Me.LimValues.Name = "LimValues"
        Me.LimValues.Size = New System.Drawing.Size(77, 172)
        Me.LimValues.TabIndex = 8
        Me.LimValues.UseCompatibleStateImageBehavior = False
        Me.LimValues.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Limits"
        Me.ColumnHeader1.Width = 70
        '
        'Add
        '
        Me.Add.BackColor = System.Drawing.SystemColors.Control
        Me.Add.Cursor = System.Windows.Forms.Cursors.Default
        Me.Add.Enabled = False
        Me.Add.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Add.Location = New System.Drawing.Point(8, 71)
        Me.Add.Name = "Add"
        Me.Add.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Add.Size = New System.Drawing.Size(109, 27)
        Me.Add.TabIndex = 2
        Me.Add.Text = "Add New"
        Me.Add.UseVisualStyleBackColor = False
        '
        'CHR_SpAll_Opt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(215, 237)
        Me.ControlBox = False
        Me.Controls.Add(Me.LimValues)
        Me.Controls.Add(Me.Val_Lim)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Del)
        Me.Controls.Add(Me.Add)
        Me.Controls.Add(Me.Modif)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CHR_SpAll_Opt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Limits for specific allels: "
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Val_Lim As System.Windows.Forms.MaskedTextBox
    Public WithEvents Modif As System.Windows.Forms.Button
    Public WithEvents Del As System.Windows.Forms.Button
    Friend WithEvents LimValues As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Public WithEvents Add As System.Windows.Forms.Button
End Class
