<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Select_Indiv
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
    Public WithEvents Valider As System.Windows.Forms.Button
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Valider = New System.Windows.Forms.Button()
        Me.Cadre = New System.Windows.Forms.GroupBox()
        Me.Couleur_23 = New System.Windows.Forms.Button()
        Me.Couleur_29 = New System.Windows.Forms.Button()
        Me.Couleur_28 = New System.Windows.Forms.Button()
        Me.Couleur_27 = New System.Windows.Forms.Button()
        Me.Couleur_1 = New System.Windows.Forms.Button()
        Me.Couleur_2 = New System.Windows.Forms.Button()
        Me.Couleur_19 = New System.Windows.Forms.Button()
        Me.Couleur_22 = New System.Windows.Forms.Button()
        Me.Couleur_15 = New System.Windows.Forms.Button()
        Me.Couleur_21 = New System.Windows.Forms.Button()
        Me.Couleur_18 = New System.Windows.Forms.Button()
        Me.Couleur_17 = New System.Windows.Forms.Button()
        Me.Couleur_20 = New System.Windows.Forms.Button()
        Me.Couleur_26 = New System.Windows.Forms.Button()
        Me.Couleur_14 = New System.Windows.Forms.Button()
        Me.Couleur_16 = New System.Windows.Forms.Button()
        Me.Couleur_25 = New System.Windows.Forms.Button()
        Me.Couleur_13 = New System.Windows.Forms.Button()
        Me.Couleur_24 = New System.Windows.Forms.Button()
        Me.Couleur_12 = New System.Windows.Forms.Button()
        Me.Couleur_11 = New System.Windows.Forms.Button()
        Me.Couleur_10 = New System.Windows.Forms.Button()
        Me.Couleur_9 = New System.Windows.Forms.Button()
        Me.Couleur_8 = New System.Windows.Forms.Button()
        Me.Couleur_7 = New System.Windows.Forms.Button()
        Me.Couleur_6 = New System.Windows.Forms.Button()
        Me.Couleur_5 = New System.Windows.Forms.Button()
        Me.Couleur_4 = New System.Windows.Forms.Button()
        Me.Couleur_3 = New System.Windows.Forms.Button()
        Me.Couleur_0 = New System.Windows.Forms.Button()
        Me.S_List = New System.Windows.Forms.RadioButton()
        Me.S_Det = New System.Windows.Forms.RadioButton()
        Me.FichId = New System.Windows.Forms.Button()
        Me.ListVar = New System.Windows.Forms.ComboBox()
        Me.Annuler = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FichIdent = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cadre.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Valider
        '
        Me.Valider.BackColor = System.Drawing.SystemColors.Control
        Me.Valider.Cursor = System.Windows.Forms.Cursors.Default
        Me.Valider.Enabled = False
        Me.Valider.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Valider.Location = New System.Drawing.Point(8, 341)
        Me.Valider.Name = "Valider"
        Me.Valider.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Valider.Size = New System.Drawing.Size(87, 29)
        Me.Valider.TabIndex = 43
        Me.Valider.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.Valider, "Apply color modification and close window" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Close window button to discard cha" & _
        "nges)")
        Me.Valider.UseVisualStyleBackColor = True
        '
        'Cadre
        '
        Me.Cadre.Controls.Add(Me.Couleur_23)
        Me.Cadre.Controls.Add(Me.Couleur_29)
        Me.Cadre.Controls.Add(Me.Couleur_28)
        Me.Cadre.Controls.Add(Me.Couleur_27)
        Me.Cadre.Controls.Add(Me.Couleur_1)
        Me.Cadre.Controls.Add(Me.Couleur_2)
        Me.Cadre.Controls.Add(Me.Couleur_19)
        Me.Cadre.Controls.Add(Me.Couleur_22)
        Me.Cadre.Controls.Add(Me.Couleur_15)
        Me.Cadre.Controls.Add(Me.Couleur_21)
        Me.Cadre.Controls.Add(Me.Couleur_18)
        Me.Cadre.Controls.Add(Me.Couleur_17)
        Me.Cadre.Controls.Add(Me.Couleur_20)
        Me.Cadre.Controls.Add(Me.Couleur_26)
        Me.Cadre.Controls.Add(Me.Couleur_14)
        Me.Cadre.Controls.Add(Me.Couleur_16)
        Me.Cadre.Controls.Add(Me.Couleur_25)
        Me.Cadre.Controls.Add(Me.Couleur_13)
        Me.Cadre.Controls.Add(Me.Couleur_24)
        Me.Cadre.Controls.Add(Me.Couleur_12)
        Me.Cadre.Controls.Add(Me.Couleur_11)
        Me.Cadre.Controls.Add(Me.Couleur_10)
        Me.Cadre.Controls.Add(Me.Couleur_9)
        Me.Cadre.Controls.Add(Me.Couleur_8)
        Me.Cadre.Controls.Add(Me.Couleur_7)
        Me.Cadre.Controls.Add(Me.Couleur_6)
        Me.Cadre.Controls.Add(Me.Couleur_5)
        Me.Cadre.Controls.Add(Me.Couleur_4)
        Me.Cadre.Controls.Add(Me.Couleur_3)
        Me.Cadre.Controls.Add(Me.Couleur_0)
        Me.Cadre.Location = New System.Drawing.Point(0, 0)
        Me.Cadre.Name = "Cadre"
        Me.Cadre.Size = New System.Drawing.Size(188, 175)
        Me.Cadre.TabIndex = 39
        Me.Cadre.TabStop = False
        Me.Cadre.Text = "Groups"
        Me.ToolTip1.SetToolTip(Me.Cadre, "Click on color: apply color to selected units")
        Me.Cadre.UseCompatibleTextRendering = True
        '
        'Couleur_23
        '
        Me.Couleur_23.BackColor = System.Drawing.Color.Cyan
        Me.Couleur_23.Location = New System.Drawing.Point(123, 137)
        Me.Couleur_23.Name = "Couleur_23"
        Me.Couleur_23.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_23.TabIndex = 72
        Me.Couleur_23.Tag = "23"
        Me.Couleur_23.UseVisualStyleBackColor = False
        '
        'Couleur_29
        '
        Me.Couleur_29.BackColor = System.Drawing.Color.White
        Me.Couleur_29.Location = New System.Drawing.Point(3, 137)
        Me.Couleur_29.Name = "Couleur_29"
        Me.Couleur_29.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_29.TabIndex = 70
        Me.Couleur_29.Tag = "29"
        Me.Couleur_29.UseVisualStyleBackColor = False
        '
        'Couleur_28
        '
        Me.Couleur_28.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Couleur_28.Location = New System.Drawing.Point(153, 137)
        Me.Couleur_28.Name = "Couleur_28"
        Me.Couleur_28.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_28.TabIndex = 68
        Me.Couleur_28.Tag = "28"
        Me.Couleur_28.UseVisualStyleBackColor = False
        '
        'Couleur_27
        '
        Me.Couleur_27.BackColor = System.Drawing.Color.Lime
        Me.Couleur_27.Location = New System.Drawing.Point(153, 107)
        Me.Couleur_27.Name = "Couleur_27"
        Me.Couleur_27.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_27.TabIndex = 67
        Me.Couleur_27.Tag = "27"
        Me.Couleur_27.UseVisualStyleBackColor = False
        '
        'Couleur_1
        '
        Me.Couleur_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.Couleur_1.Location = New System.Drawing.Point(3, 47)
        Me.Couleur_1.Name = "Couleur_1"
        Me.Couleur_1.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_1.TabIndex = 66
        Me.Couleur_1.Tag = "1"
        Me.Couleur_1.UseVisualStyleBackColor = False
        '
        'Couleur_2
        '
        Me.Couleur_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Couleur_2.Location = New System.Drawing.Point(3, 77)
        Me.Couleur_2.Name = "Couleur_2"
        Me.Couleur_2.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_2.TabIndex = 66
        Me.Couleur_2.Tag = "2"
        Me.Couleur_2.UseVisualStyleBackColor = False
        '
        'Couleur_19
        '
        Me.Couleur_19.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer))
        Me.Couleur_19.Location = New System.Drawing.Point(123, 17)
        Me.Couleur_19.Name = "Couleur_19"
        Me.Couleur_19.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_19.TabIndex = 66
        Me.Couleur_19.Tag = "19"
        Me.Couleur_19.UseVisualStyleBackColor = False
        '
        'Couleur_22
        '
        Me.Couleur_22.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Couleur_22.Location = New System.Drawing.Point(123, 107)
        Me.Couleur_22.Name = "Couleur_22"
        Me.Couleur_22.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_22.TabIndex = 66
        Me.Couleur_22.Tag = "22"
        Me.Couleur_22.UseVisualStyleBackColor = False
        '
        'Couleur_15
        '
        Me.Couleur_15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.Couleur_15.Location = New System.Drawing.Point(93, 47)
        Me.Couleur_15.Name = "Couleur_15"
        Me.Couleur_15.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_15.TabIndex = 66
        Me.Couleur_15.Tag = "15"
        Me.Couleur_15.UseVisualStyleBackColor = False
        '
        'Couleur_21
        '
        Me.Couleur_21.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Couleur_21.Location = New System.Drawing.Point(123, 77)
        Me.Couleur_21.Name = "Couleur_21"
        Me.Couleur_21.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_21.TabIndex = 66
        Me.Couleur_21.Tag = "21"
        Me.Couleur_21.UseVisualStyleBackColor = False
        '
        'Couleur_18
        '
        Me.Couleur_18.BackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Couleur_18.Location = New System.Drawing.Point(93, 137)
        Me.Couleur_18.Name = "Couleur_18"
        Me.Couleur_18.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_18.TabIndex = 66
        Me.Couleur_18.Tag = "18"
        Me.Couleur_18.UseVisualStyleBackColor = False
        '
        'Couleur_17
        '
        Me.Couleur_17.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Couleur_17.Location = New System.Drawing.Point(93, 107)
        Me.Couleur_17.Name = "Couleur_17"
        Me.Couleur_17.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_17.TabIndex = 66
        Me.Couleur_17.Tag = "17"
        Me.Couleur_17.UseVisualStyleBackColor = False
        '
        'Couleur_20
        '
        Me.Couleur_20.BackColor = System.Drawing.Color.Blue
        Me.Couleur_20.Location = New System.Drawing.Point(123, 47)
        Me.Couleur_20.Name = "Couleur_20"
        Me.Couleur_20.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_20.TabIndex = 66
        Me.Couleur_20.Tag = "20"
        Me.Couleur_20.UseVisualStyleBackColor = False
        '
        'Couleur_26
        '
        Me.Couleur_26.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Couleur_26.Location = New System.Drawing.Point(153, 77)
        Me.Couleur_26.Name = "Couleur_26"
        Me.Couleur_26.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_26.TabIndex = 66
        Me.Couleur_26.Tag = "26"
        Me.Couleur_26.UseVisualStyleBackColor = False
        '
        'Couleur_14
        '
        Me.Couleur_14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Couleur_14.Location = New System.Drawing.Point(93, 17)
        Me.Couleur_14.Name = "Couleur_14"
        Me.Couleur_14.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_14.TabIndex = 66
        Me.Couleur_14.Tag = "14"
        Me.Couleur_14.UseVisualStyleBackColor = False
        '
        'Couleur_16
        '
        Me.Couleur_16.BackColor = System.Drawing.Color.Magenta
        Me.Couleur_16.Location = New System.Drawing.Point(93, 77)
        Me.Couleur_16.Name = "Couleur_16"
        Me.Couleur_16.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_16.TabIndex = 66
        Me.Couleur_16.Tag = "16"
        Me.Couleur_16.UseVisualStyleBackColor = False
        '
        'Couleur_25
        '
        Me.Couleur_25.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Couleur_25.Location = New System.Drawing.Point(153, 47)
        Me.Couleur_25.Name = "Couleur_25"
        Me.Couleur_25.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_25.TabIndex = 66
        Me.Couleur_25.Tag = "25"
        Me.Couleur_25.UseVisualStyleBackColor = False
        '
        'Couleur_13
        '
        Me.Couleur_13.BackColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Couleur_13.Location = New System.Drawing.Point(63, 137)
        Me.Couleur_13.Name = "Couleur_13"
        Me.Couleur_13.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_13.TabIndex = 66
        Me.Couleur_13.Tag = "13"
        Me.Couleur_13.UseVisualStyleBackColor = False
        '
        'Couleur_24
        '
        Me.Couleur_24.BackColor = System.Drawing.Color.DarkGreen
        Me.Couleur_24.Location = New System.Drawing.Point(153, 17)
        Me.Couleur_24.Name = "Couleur_24"
        Me.Couleur_24.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_24.TabIndex = 66
        Me.Couleur_24.Tag = "24"
        Me.Couleur_24.UseVisualStyleBackColor = False
        '
        'Couleur_12
        '
        Me.Couleur_12.BackColor = System.Drawing.Color.Yellow
        Me.Couleur_12.Location = New System.Drawing.Point(63, 107)
        Me.Couleur_12.Name = "Couleur_12"
        Me.Couleur_12.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_12.TabIndex = 66
        Me.Couleur_12.Tag = "12"
        Me.Couleur_12.UseVisualStyleBackColor = False
        '
        'Couleur_11
        '
        Me.Couleur_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Couleur_11.Location = New System.Drawing.Point(63, 77)
        Me.Couleur_11.Name = "Couleur_11"
        Me.Couleur_11.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_11.TabIndex = 66
        Me.Couleur_11.Tag = "11"
        Me.Couleur_11.UseVisualStyleBackColor = False
        '
        'Couleur_10
        '
        Me.Couleur_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Couleur_10.Location = New System.Drawing.Point(63, 47)
        Me.Couleur_10.Name = "Couleur_10"
        Me.Couleur_10.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_10.TabIndex = 66
        Me.Couleur_10.Tag = "10"
        Me.Couleur_10.UseVisualStyleBackColor = False
        '
        'Couleur_9
        '
        Me.Couleur_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Couleur_9.Location = New System.Drawing.Point(63, 17)
        Me.Couleur_9.Name = "Couleur_9"
        Me.Couleur_9.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_9.TabIndex = 66
        Me.Couleur_9.Tag = "9"
        Me.Couleur_9.UseVisualStyleBackColor = False
        '
        'Couleur_8
        '
        Me.Couleur_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.Couleur_8.Location = New System.Drawing.Point(33, 137)
        Me.Couleur_8.Name = "Couleur_8"
        Me.Couleur_8.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_8.TabIndex = 66
        Me.Couleur_8.Tag = "8"
        Me.Couleur_8.UseVisualStyleBackColor = False
        '
        'Couleur_7
        '
        Me.Couleur_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Couleur_7.Location = New System.Drawing.Point(33, 107)
        Me.Couleur_7.Name = "Couleur_7"
        Me.Couleur_7.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_7.TabIndex = 66
        Me.Couleur_7.Tag = "7"
        Me.Couleur_7.UseVisualStyleBackColor = False
        '
        'Couleur_6
        '
        Me.Couleur_6.BackColor = System.Drawing.Color.Red
        Me.Couleur_6.Location = New System.Drawing.Point(33, 77)
        Me.Couleur_6.Name = "Couleur_6"
        Me.Couleur_6.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_6.TabIndex = 66
        Me.Couleur_6.Tag = "6"
        Me.Couleur_6.UseVisualStyleBackColor = False
        '
        'Couleur_5
        '
        Me.Couleur_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Couleur_5.Location = New System.Drawing.Point(33, 47)
        Me.Couleur_5.Name = "Couleur_5"
        Me.Couleur_5.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_5.TabIndex = 66
        Me.Couleur_5.Tag = "5"
        Me.Couleur_5.UseVisualStyleBackColor = False
        '
        'Couleur_4
        '
        Me.Couleur_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Couleur_4.Location = New System.Drawing.Point(33, 17)
        Me.Couleur_4.Name = "Couleur_4"
        Me.Couleur_4.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_4.TabIndex = 66
        Me.Couleur_4.Tag = "4"
        Me.Couleur_4.UseVisualStyleBackColor = False
        '
        'Couleur_3
        '
        Me.Couleur_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.Couleur_3.Location = New System.Drawing.Point(3, 107)
        Me.Couleur_3.Name = "Couleur_3"
        Me.Couleur_3.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_3.TabIndex = 66
        Me.Couleur_3.Tag = "3"
        Me.Couleur_3.UseVisualStyleBackColor = False
        '
        'Couleur_0
        '
        Me.Couleur_0.BackColor = System.Drawing.Color.Black
        Me.Couleur_0.Location = New System.Drawing.Point(3, 17)
        Me.Couleur_0.Name = "Couleur_0"
        Me.Couleur_0.Size = New System.Drawing.Size(30, 30)
        Me.Couleur_0.TabIndex = 65
        Me.Couleur_0.Tag = "0"
        Me.Couleur_0.UseVisualStyleBackColor = False
        '
        'S_List
        '
        Me.S_List.Appearance = System.Windows.Forms.Appearance.Button
        Me.S_List.AutoSize = True
        Me.S_List.Image = My.Resources.Images_24x24.column_view_32
        Me.S_List.Location = New System.Drawing.Point(46, 9)
        Me.S_List.Name = "S_List"
        Me.S_List.Size = New System.Drawing.Size(30, 30)
        Me.S_List.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.S_List, "Display only units identifiers on multi columns")
        Me.S_List.UseVisualStyleBackColor = True
        '
        'S_Det
        '
        Me.S_Det.Appearance = System.Windows.Forms.Appearance.Button
        Me.S_Det.AutoSize = True
        Me.S_Det.Checked = True
        Me.S_Det.Image = My.Resources.Images_24x24.list_view_32
        Me.S_Det.Location = New System.Drawing.Point(5, 9)
        Me.S_Det.Name = "S_Det"
        Me.S_Det.Size = New System.Drawing.Size(30, 30)
        Me.S_Det.TabIndex = 0
        Me.S_Det.TabStop = True
        Me.ToolTip1.SetToolTip(Me.S_Det, "Display unit identifier and number" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(columns width are sizeable)")
        Me.S_Det.UseVisualStyleBackColor = True
        '
        'FichId
        '
        Me.FichId.BackColor = System.Drawing.SystemColors.Control
        Me.FichId.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichId.Location = New System.Drawing.Point(8, 225)
        Me.FichId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.FichId.Name = "FichId"
        Me.FichId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichId.Size = New System.Drawing.Size(88, 25)
        Me.FichId.TabIndex = 50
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
        Me.ListVar.Location = New System.Drawing.Point(5, 277)
        Me.ListVar.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ListVar.Name = "ListVar"
        Me.ListVar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListVar.Size = New System.Drawing.Size(183, 20)
        Me.ListVar.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.ListVar, "Select Identifier for units")
        Me.ListVar.Visible = False
        '
        'Annuler
        '
        Me.Annuler.BackColor = System.Drawing.SystemColors.Control
        Me.Annuler.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annuler.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annuler.Location = New System.Drawing.Point(101, 342)
        Me.Annuler.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Annuler.Name = "Annuler"
        Me.Annuler.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annuler.Size = New System.Drawing.Size(95, 25)
        Me.Annuler.TabIndex = 53
        Me.Annuler.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.Annuler, "Cancel selection and close")
        Me.Annuler.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.S_List)
        Me.GroupBox1.Controls.Add(Me.S_Det)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 178)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(90, 45)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        '
        'FichIdent
        '
        Me.FichIdent.AutoSize = True
        Me.FichIdent.BackColor = System.Drawing.SystemColors.Control
        Me.FichIdent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichIdent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichIdent.ForeColor = System.Drawing.Color.Blue
        Me.FichIdent.Location = New System.Drawing.Point(8, 254)
        Me.FichIdent.Name = "FichIdent"
        Me.FichIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichIdent.Size = New System.Drawing.Size(115, 14)
        Me.FichIdent.TabIndex = 52
        Me.FichIdent.Text = "No selected file..."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 303)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 12)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Selections"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(6, 322)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(9, 12)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = " "
        '
        'Select_Indiv
        '
        Me.AcceptButton = Me.Valider
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(462, 374)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Annuler)
        Me.Controls.Add(Me.FichIdent)
        Me.Controls.Add(Me.FichId)
        Me.Controls.Add(Me.ListVar)
        Me.Controls.Add(Me.Cadre)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Valider)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(160, 140)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(478, 413)
        Me.Name = "Select_Indiv"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.Text = "Group Accessions selection"
        Me.Cadre.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cadre As System.Windows.Forms.GroupBox
    Friend WithEvents Couleur_0 As System.Windows.Forms.Button
    Friend WithEvents Couleur_1 As System.Windows.Forms.Button
    Friend WithEvents Couleur_2 As System.Windows.Forms.Button
    Friend WithEvents Couleur_19 As System.Windows.Forms.Button
    Friend WithEvents Couleur_22 As System.Windows.Forms.Button
    Friend WithEvents Couleur_15 As System.Windows.Forms.Button
    Friend WithEvents Couleur_21 As System.Windows.Forms.Button
    Friend WithEvents Couleur_18 As System.Windows.Forms.Button
    Friend WithEvents Couleur_17 As System.Windows.Forms.Button
    Friend WithEvents Couleur_20 As System.Windows.Forms.Button
    Friend WithEvents Couleur_26 As System.Windows.Forms.Button
    Friend WithEvents Couleur_14 As System.Windows.Forms.Button
    Friend WithEvents Couleur_16 As System.Windows.Forms.Button
    Friend WithEvents Couleur_25 As System.Windows.Forms.Button
    Friend WithEvents Couleur_13 As System.Windows.Forms.Button
    Friend WithEvents Couleur_24 As System.Windows.Forms.Button
    Friend WithEvents Couleur_12 As System.Windows.Forms.Button
    Friend WithEvents Couleur_11 As System.Windows.Forms.Button
    Friend WithEvents Couleur_10 As System.Windows.Forms.Button
    Friend WithEvents Couleur_9 As System.Windows.Forms.Button
    Friend WithEvents Couleur_8 As System.Windows.Forms.Button
    Friend WithEvents Couleur_7 As System.Windows.Forms.Button
    Friend WithEvents Couleur_6 As System.Windows.Forms.Button
    Friend WithEvents Couleur_5 As System.Windows.Forms.Button
    Friend WithEvents Couleur_4 As System.Windows.Forms.Button
    Friend WithEvents Couleur_3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents S_List As System.Windows.Forms.RadioButton
    Friend WithEvents S_Det As System.Windows.Forms.RadioButton
    Friend WithEvents Couleur_23 As System.Windows.Forms.Button
    Friend WithEvents Couleur_29 As System.Windows.Forms.Button
    Friend WithEvents Couleur_28 As System.Windows.Forms.Button
    Friend WithEvents Couleur_27 As System.Windows.Forms.Button
    Public WithEvents FichIdent As System.Windows.Forms.Label
    Public WithEvents FichId As System.Windows.Forms.Button
    Public WithEvents ListVar As System.Windows.Forms.ComboBox
    Public WithEvents Annuler As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
