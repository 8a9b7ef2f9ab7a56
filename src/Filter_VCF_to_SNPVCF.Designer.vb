<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Filter_VCF_to_SNPVCF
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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents FichVCF As System.Windows.Forms.Button
    Public WithEvents Input_File As System.Windows.Forms.Button
    Public WithEvents Lancer As System.Windows.Forms.Button
    Public WithEvents FichVCFname As System.Windows.Forms.Label
    Public WithEvents FichDis As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Lancer = New System.Windows.Forms.Button()
        Me.Select_Ind = New System.Windows.Forms.Button()
        Me.Ind_Sel = New System.Windows.Forms.Label()
        Me.Extract_ACC = New System.Windows.Forms.Button()
        Me.FichVCF = New System.Windows.Forms.Button()
        Me.Input_File = New System.Windows.Forms.Button()
        Me.FichVCFname = New System.Windows.Forms.Label()
        Me.FichDis = New System.Windows.Forms.Label()
        Me.Count = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Suppl_Allel = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Unit_Percent = New System.Windows.Forms.ComboBox()
        Me.Extract_Lines = New System.Windows.Forms.Button()
        Me.Nb_Lines = New System.Windows.Forms.ComboBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Ex_CHR = New System.Windows.Forms.TextBox()
        Me.Incl_chr = New System.Windows.Forms.CheckBox()
        Me.Incl_Mito = New System.Windows.Forms.CheckBox()
        Me.Incl_Chloro = New System.Windows.Forms.CheckBox()
        Me.Incl_0 = New System.Windows.Forms.CheckBox()
        Me.FichTSV = New System.Windows.Forms.Button()
        Me.FichTSVname = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Star_Missing = New System.Windows.Forms.RadioButton()
        Me.Star_Exclude = New System.Windows.Forms.RadioButton()
        Me.Extract_Lines_CHR3 = New System.Windows.Forms.Button()
        Me.Incl_Scafold = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'Lancer
        '
        Me.Lancer.AutoSize = True
        Me.Lancer.BackColor = System.Drawing.SystemColors.Control
        Me.Lancer.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lancer.Enabled = False
        Me.Lancer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lancer.Location = New System.Drawing.Point(223, 300)
        Me.Lancer.Name = "Lancer"
        Me.Lancer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lancer.Size = New System.Drawing.Size(89, 25)
        Me.Lancer.TabIndex = 12
        Me.Lancer.Text = "&OK"
        Me.ToolTip1.SetToolTip(Me.Lancer, "Run export procedure")
        Me.Lancer.UseVisualStyleBackColor = True
        '
        'Select_Ind
        '
        Me.Select_Ind.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Select_Ind.BackColor = System.Drawing.SystemColors.Control
        Me.Select_Ind.Cursor = System.Windows.Forms.Cursors.Default
        Me.Select_Ind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Select_Ind.Location = New System.Drawing.Point(7, 49)
        Me.Select_Ind.Name = "Select_Ind"
        Me.Select_Ind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Select_Ind.Size = New System.Drawing.Size(154, 30)
        Me.Select_Ind.TabIndex = 19
        Me.Select_Ind.Text = "Unit selection"
        Me.ToolTip1.SetToolTip(Me.Select_Ind, "Open unit selection window")
        Me.Select_Ind.UseVisualStyleBackColor = True
        '
        'Ind_Sel
        '
        Me.Ind_Sel.AutoSize = True
        Me.Ind_Sel.BackColor = System.Drawing.SystemColors.Control
        Me.Ind_Sel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Ind_Sel.ForeColor = System.Drawing.Color.Red
        Me.Ind_Sel.Location = New System.Drawing.Point(31, 86)
        Me.Ind_Sel.Name = "Ind_Sel"
        Me.Ind_Sel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Ind_Sel.Size = New System.Drawing.Size(35, 12)
        Me.Ind_Sel.TabIndex = 20
        Me.Ind_Sel.Text = "??/??"
        Me.ToolTip1.SetToolTip(Me.Ind_Sel, "Selected  / total units")
        '
        'Extract_ACC
        '
        Me.Extract_ACC.BackColor = System.Drawing.SystemColors.Control
        Me.Extract_ACC.Cursor = System.Windows.Forms.Cursors.Default
        Me.Extract_ACC.Enabled = False
        Me.Extract_ACC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Extract_ACC.Location = New System.Drawing.Point(223, 189)
        Me.Extract_ACC.Name = "Extract_ACC"
        Me.Extract_ACC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Extract_ACC.Size = New System.Drawing.Size(187, 55)
        Me.Extract_ACC.TabIndex = 48
        Me.Extract_ACC.Text = "Convert selected accessions and chroms in 4 columns format (*.TSV)"
        Me.ToolTip1.SetToolTip(Me.Extract_ACC, "Records selected accessions and chromosoms in four columns (A-C-G-T) by accession" & _
        " format")
        Me.Extract_ACC.UseVisualStyleBackColor = True
        '
        'FichVCF
        '
        Me.FichVCF.AutoSize = True
        Me.FichVCF.BackColor = System.Drawing.SystemColors.Control
        Me.FichVCF.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichVCF.Enabled = False
        Me.FichVCF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichVCF.Location = New System.Drawing.Point(223, 255)
        Me.FichVCF.Name = "FichVCF"
        Me.FichVCF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCF.Size = New System.Drawing.Size(171, 25)
        Me.FichVCF.TabIndex = 3
        Me.FichVCF.Text = "Save filtered VCF file as..."
        Me.FichVCF.UseVisualStyleBackColor = True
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
        Me.Input_File.Size = New System.Drawing.Size(105, 25)
        Me.Input_File.TabIndex = 0
        Me.Input_File.Text = "Input TELLAVEL file"
        Me.Input_File.UseVisualStyleBackColor = True
        '
        'FichVCFname
        '
        Me.FichVCFname.AutoSize = True
        Me.FichVCFname.BackColor = System.Drawing.SystemColors.Control
        Me.FichVCFname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichVCFname.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichVCFname.ForeColor = System.Drawing.Color.Blue
        Me.FichVCFname.Location = New System.Drawing.Point(223, 283)
        Me.FichVCFname.Name = "FichVCFname"
        Me.FichVCFname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichVCFname.Size = New System.Drawing.Size(115, 14)
        Me.FichVCFname.TabIndex = 5
        Me.FichVCFname.Text = "No selected file..."
        Me.FichVCFname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FichDis
        '
        Me.FichDis.AutoSize = True
        Me.FichDis.BackColor = System.Drawing.SystemColors.Control
        Me.FichDis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichDis.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichDis.ForeColor = System.Drawing.Color.Blue
        Me.FichDis.Location = New System.Drawing.Point(4, 33)
        Me.FichDis.Name = "FichDis"
        Me.FichDis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichDis.Size = New System.Drawing.Size(115, 14)
        Me.FichDis.TabIndex = 2
        Me.FichDis.Text = "No selected file..."
        Me.FichDis.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Count
        '
        Me.Count.AutoSize = True
        Me.Count.ForeColor = System.Drawing.Color.Red
        Me.Count.Location = New System.Drawing.Point(160, 8)
        Me.Count.Name = "Count"
        Me.Count.Size = New System.Drawing.Size(62, 12)
        Me.Count.TabIndex = 13
        Me.Count.Text = "Waiting..."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Suppl_Allel)
        Me.GroupBox1.Controls.Add(Me.Select_Ind)
        Me.GroupBox1.Controls.Add(Me.Ind_Sel)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Unit_Percent)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 225)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(201, 183)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'Suppl_Allel
        '
        Me.Suppl_Allel.AutoSize = True
        Me.Suppl_Allel.Location = New System.Drawing.Point(14, 112)
        Me.Suppl_Allel.Name = "Suppl_Allel"
        Me.Suppl_Allel.Size = New System.Drawing.Size(173, 40)
        Me.Suppl_Allel.TabIndex = 28
        Me.Suppl_Allel.Text = "Eliminate supplementary" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " allel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from accession data"
        Me.Suppl_Allel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 12)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "%  present Units"
        '
        'Unit_Percent
        '
        Me.Unit_Percent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Unit_Percent.FormattingEnabled = True
        Me.Unit_Percent.Location = New System.Drawing.Point(115, 20)
        Me.Unit_Percent.Name = "Unit_Percent"
        Me.Unit_Percent.Size = New System.Drawing.Size(65, 20)
        Me.Unit_Percent.TabIndex = 16
        '
        'Extract_Lines
        '
        Me.Extract_Lines.AutoSize = True
        Me.Extract_Lines.BackColor = System.Drawing.SystemColors.Control
        Me.Extract_Lines.Cursor = System.Windows.Forms.Cursors.Default
        Me.Extract_Lines.Enabled = False
        Me.Extract_Lines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Extract_Lines.Location = New System.Drawing.Point(338, 30)
        Me.Extract_Lines.Name = "Extract_Lines"
        Me.Extract_Lines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Extract_Lines.Size = New System.Drawing.Size(105, 25)
        Me.Extract_Lines.TabIndex = 17
        Me.Extract_Lines.Text = "&Save first lines"
        Me.Extract_Lines.UseVisualStyleBackColor = True
        '
        'Nb_Lines
        '
        Me.Nb_Lines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Nb_Lines.FormattingEnabled = True
        Me.Nb_Lines.Location = New System.Drawing.Point(223, 28)
        Me.Nb_Lines.Name = "Nb_Lines"
        Me.Nb_Lines.Size = New System.Drawing.Size(87, 20)
        Me.Nb_Lines.TabIndex = 18
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Incl_Scafold)
        Me.GroupBox8.Controls.Add(Me.Ex_CHR)
        Me.GroupBox8.Controls.Add(Me.Incl_chr)
        Me.GroupBox8.Controls.Add(Me.Incl_Mito)
        Me.GroupBox8.Controls.Add(Me.Incl_Chloro)
        Me.GroupBox8.Controls.Add(Me.Incl_0)
        Me.GroupBox8.Location = New System.Drawing.Point(5, 50)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(287, 61)
        Me.GroupBox8.TabIndex = 47
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Include"
        '
        'Ex_CHR
        '
        Me.Ex_CHR.Location = New System.Drawing.Point(200, 34)
        Me.Ex_CHR.Name = "Ex_CHR"
        Me.Ex_CHR.Size = New System.Drawing.Size(74, 20)
        Me.Ex_CHR.TabIndex = 28
        '
        'Incl_chr
        '
        Me.Incl_chr.AutoSize = True
        Me.Incl_chr.Checked = True
        Me.Incl_chr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Incl_chr.Location = New System.Drawing.Point(84, 38)
        Me.Incl_chr.Name = "Incl_chr"
        Me.Incl_chr.Size = New System.Drawing.Size(57, 16)
        Me.Incl_chr.TabIndex = 27
        Me.Incl_chr.Text = "chr##"
        Me.Incl_chr.UseVisualStyleBackColor = True
        '
        'Incl_Mito
        '
        Me.Incl_Mito.AutoSize = True
        Me.Incl_Mito.Location = New System.Drawing.Point(8, 16)
        Me.Incl_Mito.Name = "Incl_Mito"
        Me.Incl_Mito.Size = New System.Drawing.Size(52, 16)
        Me.Incl_Mito.TabIndex = 26
        Me.Incl_Mito.Text = "mito"
        Me.Incl_Mito.UseVisualStyleBackColor = True
        '
        'Incl_Chloro
        '
        Me.Incl_Chloro.AutoSize = True
        Me.Incl_Chloro.Location = New System.Drawing.Point(8, 38)
        Me.Incl_Chloro.Name = "Incl_Chloro"
        Me.Incl_Chloro.Size = New System.Drawing.Size(63, 16)
        Me.Incl_Chloro.TabIndex = 25
        Me.Incl_Chloro.Text = "chloro"
        Me.Incl_Chloro.UseVisualStyleBackColor = True
        '
        'Incl_0
        '
        Me.Incl_0.AutoSize = True
        Me.Incl_0.Location = New System.Drawing.Point(84, 16)
        Me.Incl_0.Name = "Incl_0"
        Me.Incl_0.Size = New System.Drawing.Size(109, 16)
        Me.Incl_0.TabIndex = 24
        Me.Incl_0.Text = "chrUn_random"
        Me.Incl_0.UseVisualStyleBackColor = True
        '
        'FichTSV
        '
        Me.FichTSV.AutoSize = True
        Me.FichTSV.BackColor = System.Drawing.SystemColors.Control
        Me.FichTSV.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichTSV.Enabled = False
        Me.FichTSV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FichTSV.Location = New System.Drawing.Point(223, 136)
        Me.FichTSV.Name = "FichTSV"
        Me.FichTSV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichTSV.Size = New System.Drawing.Size(188, 25)
        Me.FichTSV.TabIndex = 3
        Me.FichTSV.Text = "Save converted TSV file as..."
        Me.FichTSV.UseVisualStyleBackColor = True
        '
        'FichTSVname
        '
        Me.FichTSVname.AutoSize = True
        Me.FichTSVname.BackColor = System.Drawing.SystemColors.Control
        Me.FichTSVname.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FichTSVname.Cursor = System.Windows.Forms.Cursors.Default
        Me.FichTSVname.ForeColor = System.Drawing.Color.Blue
        Me.FichTSVname.Location = New System.Drawing.Point(223, 165)
        Me.FichTSVname.Name = "FichTSVname"
        Me.FichTSVname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FichTSVname.Size = New System.Drawing.Size(115, 14)
        Me.FichTSVname.TabIndex = 5
        Me.FichTSVname.Text = "No selected file..."
        Me.FichTSVname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Star_Missing)
        Me.GroupBox2.Controls.Add(Me.Star_Exclude)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 117)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(201, 102)
        Me.GroupBox2.TabIndex = 49
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sites with undetermined allel (star '*')"
        '
        'Star_Missing
        '
        Me.Star_Missing.Location = New System.Drawing.Point(8, 55)
        Me.Star_Missing.Name = "Star_Missing"
        Me.Star_Missing.Size = New System.Drawing.Size(185, 38)
        Me.Star_Missing.TabIndex = 50
        Me.Star_Missing.Text = "Set  star allel as missing data"
        Me.Star_Missing.UseVisualStyleBackColor = True
        '
        'Star_Exclude
        '
        Me.Star_Exclude.AutoSize = True
        Me.Star_Exclude.Checked = True
        Me.Star_Exclude.Location = New System.Drawing.Point(9, 35)
        Me.Star_Exclude.Name = "Star_Exclude"
        Me.Star_Exclude.Size = New System.Drawing.Size(97, 16)
        Me.Star_Exclude.TabIndex = 50
        Me.Star_Exclude.TabStop = True
        Me.Star_Exclude.Text = "Exclude site"
        Me.Star_Exclude.UseVisualStyleBackColor = True
        '
        'Extract_Lines_CHR3
        '
        Me.Extract_Lines_CHR3.AutoSize = True
        Me.Extract_Lines_CHR3.BackColor = System.Drawing.SystemColors.Control
        Me.Extract_Lines_CHR3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Extract_Lines_CHR3.Enabled = False
        Me.Extract_Lines_CHR3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Extract_Lines_CHR3.Location = New System.Drawing.Point(298, 59)
        Me.Extract_Lines_CHR3.Name = "Extract_Lines_CHR3"
        Me.Extract_Lines_CHR3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Extract_Lines_CHR3.Size = New System.Drawing.Size(145, 23)
        Me.Extract_Lines_CHR3.TabIndex = 17
        Me.Extract_Lines_CHR3.Text = "&Save first lines CHR 3"
        Me.Extract_Lines_CHR3.UseVisualStyleBackColor = True
        '
        'Incl_Scafold
        '
        Me.Incl_Scafold.AutoSize = True
        Me.Incl_Scafold.Location = New System.Drawing.Point(199, 13)
        Me.Incl_Scafold.Name = "Incl_Scafold"
        Me.Incl_Scafold.Size = New System.Drawing.Size(82, 16)
        Me.Incl_Scafold.TabIndex = 29
        Me.Incl_Scafold.Text = "scafold_#"
        Me.Incl_Scafold.UseVisualStyleBackColor = True
        '
        'Filter_VCF_to_SNPVCF
        '
        Me.AcceptButton = Me.Lancer
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(493, 420)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Extract_ACC)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.Nb_Lines)
        Me.Controls.Add(Me.Extract_Lines_CHR3)
        Me.Controls.Add(Me.Extract_Lines)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Count)
        Me.Controls.Add(Me.FichTSV)
        Me.Controls.Add(Me.FichVCF)
        Me.Controls.Add(Me.Input_File)
        Me.Controls.Add(Me.Lancer)
        Me.Controls.Add(Me.FichTSVname)
        Me.Controls.Add(Me.FichVCFname)
        Me.Controls.Add(Me.FichDis)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Lucida Sans", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(290, 123)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Filter_VCF_to_SNPVCF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filter VCF file for SNP and % Units"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Count As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Unit_Percent As System.Windows.Forms.ComboBox
    Public WithEvents Select_Ind As System.Windows.Forms.Button
    Public WithEvents Ind_Sel As System.Windows.Forms.Label
    Public WithEvents Extract_Lines As System.Windows.Forms.Button
    Friend WithEvents Nb_Lines As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Incl_chr As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_Mito As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_Chloro As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_0 As System.Windows.Forms.CheckBox
    Public WithEvents Extract_ACC As System.Windows.Forms.Button
    Public WithEvents FichTSV As System.Windows.Forms.Button
    Public WithEvents FichTSVname As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Star_Missing As System.Windows.Forms.RadioButton
    Friend WithEvents Star_Exclude As System.Windows.Forms.RadioButton
    Public WithEvents Extract_Lines_CHR3 As System.Windows.Forms.Button
    Friend WithEvents Ex_CHR As System.Windows.Forms.TextBox
    Friend WithEvents Suppl_Allel As System.Windows.Forms.CheckBox
    Friend WithEvents Incl_Scafold As System.Windows.Forms.CheckBox
End Class
