<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CHR_Segment_Visu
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
    Public WithEvents FichDis As System.Windows.Forms.Label
    Public WithEvents Seg_Open As System.Windows.Forms.Button
    Friend WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Save_EMF As System.Windows.Forms.Button
    Friend WithEvents Contr_Group As System.Windows.Forms.Button
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Seg_Open = New System.Windows.Forms.Button()
        Me.Save_EMF = New System.Windows.Forms.Button()
        Me.Contr_Group = New System.Windows.Forms.Button()
        Me.FichDis = New System.Windows.Forms.Label()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Seg_Open
        '
        Me.Seg_Open.BackColor = System.Drawing.SystemColors.Control
        Me.Seg_Open.Cursor = System.Windows.Forms.Cursors.Default
        Me.Seg_Open.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Seg_Open.Location = New System.Drawing.Point(1, 0)
        Me.Seg_Open.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Seg_Open.Name = "Seg_Open"
        Me.Seg_Open.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Seg_Open.Size = New System.Drawing.Size(107, 25)
        Me.Seg_Open.TabIndex = 58
        Me.Seg_Open.Text = "Open file"
        Me.ToolTip1.SetToolTip(Me.Seg_Open, "Select Identifier file")
        Me.Seg_Open.UseVisualStyleBackColor = True
        '
        'Save_EMF
        '
        Me.Save_EMF.Enabled = False
        Me.Save_EMF.Image = My.Resources.Images_24x24.SaveAsHH
        Me.Save_EMF.Location = New System.Drawing.Point(651, 0)
        Me.Save_EMF.Name = "Save_EMF"
        Me.Save_EMF.Size = New System.Drawing.Size(30, 30)
        Me.Save_EMF.TabIndex = 63
        Me.ToolTip1.SetToolTip(Me.Save_EMF, "Save as EMF file")
        Me.Save_EMF.UseVisualStyleBackColor = True
        '
        'Contr_Group
        '
        Me.Contr_Group.Image = My.Resources.Images_24x24.Info_New
        Me.Contr_Group.Location = New System.Drawing.Point(684, 0)
        Me.Contr_Group.Name = "Contr_Group"
        Me.Contr_Group.Size = New System.Drawing.Size(30, 30)
        Me.Contr_Group.TabIndex = 64
        Me.ToolTip1.SetToolTip(Me.Contr_Group, "View group contributions")
        Me.Contr_Group.UseVisualStyleBackColor = True
        '
        'FichDis
        '
        Me.FichDis.AutoSize = True
        Me.FichDis.BackColor = System.Drawing.SystemColors.Control
        Me.FichDis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichDis.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichDis.ForeColor = System.Drawing.Color.Blue
        Me.FichDis.Location = New System.Drawing.Point(132, 5)
        Me.FichDis.Name = "FichDis"
        Me.FichDis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichDis.Size = New System.Drawing.Size(115, 14)
        Me.FichDis.TabIndex = 13
        Me.FichDis.Text = "No selected file..."
        Me.FichDis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Picture1
        '
        Me.Picture1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Picture1.InitialImage = Nothing
        Me.Picture1.Location = New System.Drawing.Point(0, 0)
        Me.Picture1.Margin = New System.Windows.Forms.Padding(0)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(713, 448)
        Me.Picture1.TabIndex = 0
        Me.Picture1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.Picture1)
        Me.Panel1.Location = New System.Drawing.Point(1, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(755, 508)
        Me.Panel1.TabIndex = 62
        '
        'CHR_Segment_Visu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(758, 539)
        Me.Controls.Add(Me.Contr_Group)
        Me.Controls.Add(Me.Save_EMF)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Seg_Open)
        Me.Controls.Add(Me.FichDis)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(371, 324)
        Me.MinimumSize = New System.Drawing.Size(714, 547)
        Me.Name = "CHR_Segment_Visu"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Chromosome painting"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
