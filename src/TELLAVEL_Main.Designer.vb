<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TELLAVEL_Main
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TELLAVEL_Main))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.VCFStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.GlobalStatistics = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsStats = New System.Windows.Forms.ToolStripMenuItem()
        Me.TS_G_Depth_Distr = New System.Windows.Forms.ToolStripMenuItem()
        Me.TS_G_Ploidy_Distr = New System.Windows.Forms.ToolStripMenuItem()
        Me.Chromosome_Painting = New System.Windows.Forms.ToolStripMenuItem()
        Me.Chromosome_Segmentation = New System.Windows.Forms.ToolStripMenuItem()
        Me.Chrom_Segmentation_Visu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SNPsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Ploidy_Conf = New System.Windows.Forms.ToolStripMenuItem()
        Me.SNPCalling = New System.Windows.Forms.ToolStripMenuItem()
        Me.SNP_Dissim = New System.Windows.Forms.ToolStripMenuItem()
        Me.Acc_Consnensus = New System.Windows.Forms.ToolStripMenuItem()
        Me.SNPKinship_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SNPKinship_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spec_Allels_Search = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spec_Allels_Ident = New System.Windows.Forms.ToolStripMenuItem()
        Me.Spec_Allels_Concat = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolS = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertTSV_VCF = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterVCFToSNPUnits = New System.Windows.Forms.ToolStripMenuItem()
        Me.Export_SNP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtractPositionsAndBasesFromVCFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VCF_MergeFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.plc_MergeFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.Acc_Comparison = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Info_Panel = New System.Windows.Forms.StatusStrip()
        Me.Info = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PB1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ComDial1Save = New System.Windows.Forms.SaveFileDialog()
        Me.ComDial1Open = New System.Windows.Forms.OpenFileDialog()
        Me.FBDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.CleanVCFConsensusFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.Info_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VCFStats, Me.ViewMenu, Me.SNPsToolStripMenuItem, Me.ToolS, Me.WindowsMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(877, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'VCFStats
        '
        Me.VCFStats.Name = "VCFStats"
        Me.VCFStats.Size = New System.Drawing.Size(68, 20)
        Me.VCFStats.Text = "VCF Stats"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GlobalStatistics, Me.WindowsStats, Me.TS_G_Depth_Distr, Me.TS_G_Ploidy_Distr, Me.Chromosome_Painting, Me.Chromosome_Segmentation, Me.Chrom_Segmentation_Visu})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(71, 20)
        Me.ViewMenu.Text = "Data View"
        '
        'GlobalStatistics
        '
        Me.GlobalStatistics.Name = "GlobalStatistics"
        Me.GlobalStatistics.Size = New System.Drawing.Size(229, 22)
        Me.GlobalStatistics.Text = "Global Statistics"
        '
        'WindowsStats
        '
        Me.WindowsStats.Name = "WindowsStats"
        Me.WindowsStats.Size = New System.Drawing.Size(229, 22)
        Me.WindowsStats.Text = "Windows stats"
        '
        'TS_G_Depth_Distr
        '
        Me.TS_G_Depth_Distr.Name = "TS_G_Depth_Distr"
        Me.TS_G_Depth_Distr.Size = New System.Drawing.Size(229, 22)
        Me.TS_G_Depth_Distr.Text = "Depth distribution"
        '
        'TS_G_Ploidy_Distr
        '
        Me.TS_G_Ploidy_Distr.Name = "TS_G_Ploidy_Distr"
        Me.TS_G_Ploidy_Distr.Size = New System.Drawing.Size(229, 22)
        Me.TS_G_Ploidy_Distr.Text = "Ploidy distribution"
        '
        'Chromosome_Painting
        '
        Me.Chromosome_Painting.Name = "Chromosome_Painting"
        Me.Chromosome_Painting.Size = New System.Drawing.Size(229, 22)
        Me.Chromosome_Painting.Text = "Specific alleles representation"
        '
        'Chromosome_Segmentation
        '
        Me.Chromosome_Segmentation.Name = "Chromosome_Segmentation"
        Me.Chromosome_Segmentation.Size = New System.Drawing.Size(229, 22)
        Me.Chromosome_Segmentation.Text = "Chromosome segmentation"
        '
        'Chrom_Segmentation_Visu
        '
        Me.Chrom_Segmentation_Visu.Name = "Chrom_Segmentation_Visu"
        Me.Chrom_Segmentation_Visu.Size = New System.Drawing.Size(229, 22)
        Me.Chrom_Segmentation_Visu.Text = "Chromosome painting"
        '
        'SNPsToolStripMenuItem
        '
        Me.SNPsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Ploidy_Conf, Me.SNPCalling, Me.SNP_Dissim, Me.Acc_Consnensus, Me.SNPKinship_2, Me.SNPKinship_3, Me.Spec_Allels_Search, Me.Spec_Allels_Ident, Me.Spec_Allels_Concat})
        Me.SNPsToolStripMenuItem.Name = "SNPsToolStripMenuItem"
        Me.SNPsToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.SNPsToolStripMenuItem.Text = "SNP's"
        '
        'Ploidy_Conf
        '
        Me.Ploidy_Conf.Name = "Ploidy_Conf"
        Me.Ploidy_Conf.Size = New System.Drawing.Size(293, 22)
        Me.Ploidy_Conf.Text = "Ploidy configuration"
        '
        'SNPCalling
        '
        Me.SNPCalling.Name = "SNPCalling"
        Me.SNPCalling.Size = New System.Drawing.Size(293, 22)
        Me.SNPCalling.Text = "Genotype calling"
        Me.SNPCalling.ToolTipText = "Determination from alleles counts according to local ploidy and filters paremete" & _
    "rs of the PLC file"
        '
        'SNP_Dissim
        '
        Me.SNP_Dissim.Name = "SNP_Dissim"
        Me.SNP_Dissim.Size = New System.Drawing.Size(293, 22)
        Me.SNP_Dissim.Text = "SNP->Dissim"
        '
        'Acc_Consnensus
        '
        Me.Acc_Consnensus.Name = "Acc_Consnensus"
        Me.Acc_Consnensus.Size = New System.Drawing.Size(293, 22)
        Me.Acc_Consnensus.Text = "Acc. Consensus"
        '
        'SNPKinship_2
        '
        Me.SNPKinship_2.Name = "SNPKinship_2"
        Me.SNPKinship_2.Size = New System.Drawing.Size(293, 22)
        Me.SNPKinship_2.Text = "SNP -> Kinship (diploids)"
        '
        'SNPKinship_3
        '
        Me.SNPKinship_3.Name = "SNPKinship_3"
        Me.SNPKinship_3.Size = New System.Drawing.Size(293, 22)
        Me.SNPKinship_3.Text = "SNP -> Kinship (triploids)"
        '
        'Spec_Allels_Search
        '
        Me.Spec_Allels_Search.Name = "Spec_Allels_Search"
        Me.Spec_Allels_Search.Size = New System.Drawing.Size(293, 22)
        Me.Spec_Allels_Search.Text = "SNP -> Search specific alleles"
        '
        'Spec_Allels_Ident
        '
        Me.Spec_Allels_Ident.Name = "Spec_Allels_Ident"
        Me.Spec_Allels_Ident.Size = New System.Drawing.Size(293, 22)
        Me.Spec_Allels_Ident.Text = "SNP -> Apply specific alleles to population"
        '
        'Spec_Allels_Concat
        '
        Me.Spec_Allels_Concat.Name = "Spec_Allels_Concat"
        Me.Spec_Allels_Concat.Size = New System.Drawing.Size(293, 22)
        Me.Spec_Allels_Concat.Text = "SNP -> Concatenate 'SpAl' files"
        '
        'ToolS
        '
        Me.ToolS.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConvertTSV_VCF, Me.FilterVCFToSNPUnits, Me.Export_SNP, Me.ExtractPositionsAndBasesFromVCFToolStripMenuItem, Me.VCF_MergeFiles, Me.plc_MergeFiles, Me.Acc_Comparison, Me.CleanVCFConsensusFile})
        Me.ToolS.Name = "ToolS"
        Me.ToolS.Size = New System.Drawing.Size(46, 20)
        Me.ToolS.Text = "Tools"
        '
        'ConvertTSV_VCF
        '
        Me.ConvertTSV_VCF.Name = "ConvertTSV_VCF"
        Me.ConvertTSV_VCF.Size = New System.Drawing.Size(269, 22)
        Me.ConvertTSV_VCF.Text = "Convert TSV -> VCF"
        '
        'FilterVCFToSNPUnits
        '
        Me.FilterVCFToSNPUnits.Name = "FilterVCFToSNPUnits"
        Me.FilterVCFToSNPUnits.Size = New System.Drawing.Size(269, 22)
        Me.FilterVCFToSNPUnits.Text = "Filter VCF to SNP"
        '
        'Export_SNP
        '
        Me.Export_SNP.Name = "Export_SNP"
        Me.Export_SNP.Size = New System.Drawing.Size(269, 22)
        Me.Export_SNP.Text = "Export SNP to TXT"
        '
        'ExtractPositionsAndBasesFromVCFToolStripMenuItem
        '
        Me.ExtractPositionsAndBasesFromVCFToolStripMenuItem.Name = "ExtractPositionsAndBasesFromVCFToolStripMenuItem"
        Me.ExtractPositionsAndBasesFromVCFToolStripMenuItem.Size = New System.Drawing.Size(269, 22)
        Me.ExtractPositionsAndBasesFromVCFToolStripMenuItem.Text = "Extract positions and bases from VCF"
        '
        'VCF_MergeFiles
        '
        Me.VCF_MergeFiles.Name = "VCF_MergeFiles"
        Me.VCF_MergeFiles.Size = New System.Drawing.Size(269, 22)
        Me.VCF_MergeFiles.Text = "Merge 2 VCF files"
        Me.VCF_MergeFiles.ToolTipText = "It is recommanded to use this procedure with VCF files genotyped by TELLAVEL-Div"
        '
        'plc_MergeFiles
        '
        Me.plc_MergeFiles.Name = "plc_MergeFiles"
        Me.plc_MergeFiles.Size = New System.Drawing.Size(269, 22)
        Me.plc_MergeFiles.Text = "Merge 2 plc files"
        '
        'Acc_Comparison
        '
        Me.Acc_Comparison.Name = "Acc_Comparison"
        Me.Acc_Comparison.Size = New System.Drawing.Size(269, 22)
        Me.Acc_Comparison.Text = "Accessions pairs comparison"
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem})
        Me.WindowsMenu.Name = "WindowsMenu"
        Me.WindowsMenu.Size = New System.Drawing.Size(68, 20)
        Me.WindowsMenu.Text = "&Windows"
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.CascadeToolStripMenuItem.Text = "&Cascade"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.TileVerticalToolStripMenuItem.Text = "Tile &Vertical"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.TileHorizontalToolStripMenuItem.Text = "Tile &Horizontal"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.CloseAllToolStripMenuItem.Text = "C&lose All"
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        Me.ArrangeIconsToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ArrangeIconsToolStripMenuItem.Text = "&Arrange Icons"
        '
        'Info_Panel
        '
        Me.Info_Panel.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Info_Panel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Info, Me.PB1})
        Me.Info_Panel.Location = New System.Drawing.Point(0, 676)
        Me.Info_Panel.Name = "Info_Panel"
        Me.Info_Panel.Size = New System.Drawing.Size(877, 24)
        Me.Info_Panel.TabIndex = 9
        Me.Info_Panel.Text = "StatusStrip"
        Me.Info_Panel.Visible = False
        '
        'Info
        '
        Me.Info.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.Info.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.Info.Name = "Info"
        Me.Info.Size = New System.Drawing.Size(689, 19)
        Me.Info.Spring = True
        Me.Info.Text = "TELLAVEL Exploration tool"
        Me.Info.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Info.Visible = False
        '
        'PB1
        '
        Me.PB1.Name = "PB1"
        Me.PB1.Size = New System.Drawing.Size(171, 18)
        Me.PB1.Step = 1
        Me.PB1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PB1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(139, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(202, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Texte pour mesure de la taille de la police"
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.AllowOrientation = False
        Me.PageSetupDialog1.EnableMetric = True
        '
        'CleanVCFConsensusFile
        '
        Me.CleanVCFConsensusFile.Name = "CleanVCFConsensusFile"
        Me.CleanVCFConsensusFile.Size = New System.Drawing.Size(269, 22)
        Me.CleanVCFConsensusFile.Text = "Clean VCF consensus file"
        '
        'TELLAVEL_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(877, 700)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Info_Panel)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "TELLAVEL_Main"
        Me.Text = "TELLAVEL-Div: diversity analysis from VCF files"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.Info_Panel.ResumeLayout(False)
        Me.Info_Panel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ArrangeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Info_Panel As System.Windows.Forms.StatusStrip
    Public WithEvents Info As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents PB1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ComDial1Save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ComDial1Open As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GlobalStatistics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TS_G_Depth_Distr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TS_G_Ploidy_Distr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VCFStats As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertTSV_VCF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilterVCFToSNPUnits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Export_SNP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SNPsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ploidy_Conf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SNP_Dissim As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Acc_Consnensus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SNPKinship_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SNPCalling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FBDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SNPKinship_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Spec_Allels_Search As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Spec_Allels_Ident As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Chromosome_Painting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Spec_Allels_Concat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtractPositionsAndBasesFromVCFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VCF_MergeFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents plc_MergeFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Acc_Comparison As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents Chromosome_Segmentation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Chrom_Segmentation_Visu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog

    Friend WithEvents CleanVCFConsensusFile As System.Windows.Forms.ToolStripMenuItem
End Class
