<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNP_SpecAll_CHX
#Region "Code généré par le Concepteur Windows Form "
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()
    End Sub
    'La méthode substituée Dispose du formulaire pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer
    Public WithEvents Valider As System.Windows.Forms.Button
    Public WithEvents Annuler As System.Windows.Forms.Button
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Valider = New System.Windows.Forms.Button
        Me.Annuler = New System.Windows.Forms.Button
        Me.Units = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Units1 = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Valider
        '
        Me.Valider.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Valider.BackColor = System.Drawing.SystemColors.Control
        Me.Valider.Cursor = System.Windows.Forms.Cursors.Default
        Me.Valider.Enabled = False
        Me.Valider.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Valider.Location = New System.Drawing.Point(385, 166)
        Me.Valider.Name = "Valider"
        Me.Valider.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Valider.Size = New System.Drawing.Size(81, 27)
        Me.Valider.TabIndex = 2
        Me.Valider.Text = "OK"
        Me.Valider.UseVisualStyleBackColor = False
        '
        'Annuler
        '
        Me.Annuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Annuler.BackColor = System.Drawing.SystemColors.Control
        Me.Annuler.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annuler.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annuler.Location = New System.Drawing.Point(472, 166)
        Me.Annuler.Name = "Annuler"
        Me.Annuler.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annuler.Size = New System.Drawing.Size(81, 27)
        Me.Annuler.TabIndex = 1
        Me.Annuler.Text = "Cancel"
        Me.Annuler.UseVisualStyleBackColor = False
        '
        'Units
        '
        Me.Units.BackColor = System.Drawing.SystemColors.Window
        Me.Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Units.Enabled = False
        Me.Units.ForeColor = System.Drawing.Color.Black
        Me.Units.FormattingEnabled = True
        Me.Units.Location = New System.Drawing.Point(12, 116)
        Me.Units.Name = "Units"
        Me.Units.Size = New System.Drawing.Size(252, 20)
        Me.Units.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(12, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(574, 61)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(196, 35)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Select the group to be kept in the concatenated file:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(299, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(196, 22)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Alternate group"
        '
        'Units1
        '
        Me.Units1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Units1.Enabled = False
        Me.Units1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Units1.FormattingEnabled = True
        Me.Units1.Location = New System.Drawing.Point(301, 116)
        Me.Units1.Name = "Units1"
        Me.Units1.Size = New System.Drawing.Size(252, 20)
        Me.Units1.TabIndex = 18
        '
        'SNP_SpecAll_CHX
        '
        Me.AcceptButton = Me.Valider
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annuler
        Me.ClientSize = New System.Drawing.Size(577, 218)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Units1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Units)
        Me.Controls.Add(Me.Valider)
        Me.Controls.Add(Me.Annuler)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SNP_SpecAll_CHX"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Selected contrast"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Units As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Units1 As System.Windows.Forms.ComboBox
#End Region 
End Class
