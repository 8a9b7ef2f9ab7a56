' Hosts the application as an MDI parent window: every tool menu item attaches one tool form as a
' child of this window and shows it, and the Window menu items close or arrange those children.
' Loading the window puts the assembly version in the title bar and derives the font scale factor
' FTP from a measuring label. The same load step fills the colour palette Couleurs and the index
' WCI; these values are set here and not read anywhere in this class.
Imports System
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Drawing
Public Class TELLAVEL_Main
    ''' <summary>
    ''' Uses the VB default instance of the form, so repeated clicks reuse the same window while it
    ''' is open; once it is closed and disposed, the next access creates a fresh instance.
    ''' </summary>
    Private Sub AccConsnensusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Acc_Consnensus.Click
        SNP_Cons.MdiParent = Me
        SNP_Cons.Show()
    End Sub

    Private Sub Acc_Comparison_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Acc_Comparison.Click
        Acc_Compare.MdiParent = Me
        Acc_Compare.Show()
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        ' ArrangeIcons only lines up minimized children; open child windows keep their position.
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub Chromosome_Painting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chromosome_Painting.Click
        CHR_SpAll.MdiParent = Me
        CHR_SpAll.Show()
    End Sub

    Private Sub Chromosome_Segmentation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chromosome_Segmentation.Click
        CHR_Segment.MdiParent = Me
        CHR_Segment.Show()
    End Sub

    Private Sub Chrom_Segmentation_Visu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chrom_Segmentation_Visu.Click
        CHR_Segment_Visu.MdiParent = Me
        CHR_Segment_Visu.Show()
    End Sub

    Private Sub CleanVCFConsensusFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleanVCFConsensusFile.Click
        Clean_Cons.MdiParent = Me
        Clean_Cons.Show()
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' MdiChildren returns an array snapshot, so closing each child inside the loop does not
        ' change the collection being iterated.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the other tool items: set MdiParent before Show so the tool
    ''' opens inside this window instead of as a separate top-level window.
    ''' </summary>
    Private Sub ConvertTSV_VCF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertTSV_VCF.Click
        Convert_TSV_to_VCF.MdiParent = Me
        Convert_TSV_to_VCF.Show()
    End Sub


    Private Sub Export_SNP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Export_SNP.Click
        SNP_TXT.MdiParent = Me
        SNP_TXT.Show()
    End Sub

    Private Sub ExtractPositionsAndBasesFromVCFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractPositionsAndBasesFromVCFToolStripMenuItem.Click
        VCF_Pos.MdiParent = Me
        VCF_Pos.Show()
    End Sub

    Private Sub FilterVCFToSNPUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterVCFToSNPUnits.Click
        Filter_VCF_to_SNPVCF.MdiParent = Me
        Filter_VCF_to_SNPVCF.Show()
    End Sub

    Private Sub TELLAVEL_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the Major, Minor and Build parts of the assembly version appear in the title;
        ' Revision is left out.
        Me.Text = "TELLAVEL-Div Version: " & My.Application.Info.Version.Major & "." & _
                                         My.Application.Info.Version.Minor & "." & _
                                         My.Application.Info.Version.Build
        ' Label1 serves only as a ruler: its width at run time, compared with 202, gives the
        ' factor by which every font is scaled.
        Dim TAILLE As System.Drawing.SizeF = New System.Drawing.SizeF
        TAILLE = Me.Label1.Size
        ' A width of exactly 202 means no rescaling took place, so the factor stays 1 without
        ' doing the division.
        If TAILLE.Width = 202 Then
            FTP = 1
        Else
            ' Divides rather than multiplies, which shrinks the font when the label came out wider
            ' than 202. For example, a width of 252 gives 202/252 ≈ 0.8016, and a width of 101
            ' gives 2.
            FTP = 202 / TAILLE.Width
        End If
        ' Rounding to two decimals turns 0.8016 into 0.8, so every use of FTP sees the same short
        ' factor.
        FTP = Math.Round(FTP, 2)
        ' Disposed only after its width has been read; reading Label1 after this line would fail
        ' because the control is gone.
        Me.Controls("Label1").Dispose()
        ' Builds a new bold font at Size × FTP. For example, a 9-point font with FTP 0.8 becomes
        ' 7.2 points, which the child windows it contains may pick up.
        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
        'Déclaration de la palette de couleurs
        ReDim Couleurs(30)
        ' ReDim(30) makes 31 slots, indices 0 through 30, and each one is filled below; any code
        ' that reads Couleurs must keep its index within that range.
        Couleurs.SetValue(Color.FromArgb(0, 0, 0), 0)
        Couleurs.SetValue(Color.FromArgb(220, 0, 0), 1)
        Couleurs.SetValue(Color.FromArgb(0, 0, 255), 2)
        Couleurs.SetValue(Color.FromArgb(0, 150, 0), 3)
        Couleurs.SetValue(Color.FromArgb(255, 100, 0), 4)
        Couleurs.SetValue(Color.FromArgb(255, 200, 0), 5)
        Couleurs.SetValue(Color.FromArgb(0, 255, 255), 6)
        Couleurs.SetValue(Color.FromArgb(255, 0, 255), 7)
        Couleurs.SetValue(Color.FromArgb(150, 150, 150), 8)
        Couleurs.SetValue(Color.FromArgb(200, 100, 0), 9)
        Couleurs.SetValue(Color.FromArgb(150, 0, 200), 10)
        Couleurs.SetValue(Color.FromArgb(0, 0, 160), 11)
        Couleurs.SetValue(Color.FromArgb(0, 255, 0), 12)
        Couleurs.SetValue(Color.FromArgb(255, 0, 0), 13)
        Couleurs.SetValue(Color.FromArgb(160, 160, 0), 14)
        Couleurs.SetValue(Color.FromArgb(200, 50, 255), 15)
        Couleurs.SetValue(Color.FromArgb(0, 100, 0), 16)
        Couleurs.SetValue(Color.FromArgb(0, 170, 170), 17)
        ' Index 18 repeats the black of index 0, so two palette indices draw the same colour.
        Couleurs.SetValue(Color.FromArgb(0, 0, 0), 18)
        Couleurs.SetValue(Color.FromArgb(200, 50, 50), 19)
        Couleurs.SetValue(Color.FromArgb(255, 255, 0), 20)
        Couleurs.SetValue(Color.FromArgb(255, 150, 150), 21)
        Couleurs.SetValue(Color.FromArgb(100, 100, 100), 22)
        Couleurs.SetValue(Color.FromArgb(180, 180, 180), 23)
        Couleurs.SetValue(Color.FromArgb(255, 255, 255), 24)
        ' WCI records the index of the white entry (255,255,255); adding or reordering colours
        ' above it requires updating WCI to match.
        WCI = 24
        ' Entries 25 to 30 are placed after the white entry, so the white index sits inside the
        ' palette rather than at its end.
        Couleurs.SetValue(Color.FromArgb(140, 40, 0), 25)
        Couleurs.SetValue(Color.FromArgb(255, 150, 0), 26)
        Couleurs.SetValue(Color.FromArgb(255, 180, 200), 27)
        Couleurs.SetValue(Color.FromArgb(0, 120, 200), 28)
        Couleurs.SetValue(Color.FromArgb(0, 160, 255), 29)
        Couleurs.SetValue(Color.FromArgb(0, 200, 0), 30)
    End Sub

    Private Sub GlobalStatistics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GlobalStatistics.Click
        Graph_Global.MdiParent = Me
        Graph_Global.Show()
    End Sub

    Private Sub Ploidy_conf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ploidy_Conf.Click
        Ploid_Conf.MdiParent = Me
        Ploid_Conf.Show()
    End Sub

    Private Sub SNPCalling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SNPCalling.Click
        SNP_Call.MdiParent = Me
        SNP_Call.Show()
    End Sub
    Private Sub SNPDissim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SNP_Dissim.Click
        SNP_Dis.MdiParent = Me
        SNP_Dis.Show()
    End Sub

    ''' <summary>
    ''' The menu item SNPKinship_2 opens SNP_Kinship_2, and SNPKinship_3 below opens SNP_Kinship_3;
    ''' the handler names do not show the digit, so the Handles clause is the only way to tell them
    ''' apart.
    ''' </summary>
    Private Sub SNPKinship_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SNPKinship_2.Click
        SNP_Kinship_2.MdiParent = Me
        SNP_Kinship_2.Show()
    End Sub

    Private Sub SNPKinship_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SNPKinship_3.Click
        SNP_Kinship_3.MdiParent = Me
        SNP_Kinship_3.Show()
    End Sub

    Private Sub Spec_Allels_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Spec_Allels_Search.Click
        SNP_SpecAll_Search.MdiParent = Me
        SNP_SpecAll_Search.Show()
    End Sub

    Private Sub Spec_Allels_Ident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Spec_Allels_Ident.Click
        SNP_SpecAll_Ident.MdiParent = Me
        SNP_SpecAll_Ident.Show()
    End Sub

    Private Sub Spec_Allels_Concat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Spec_Allels_Concat.Click
        SNP_SpecAll_Concat.MdiParent = Me
        SNP_SpecAll_Concat.Show()
    End Sub

    ''' <summary>
    ''' The _1 suffix is part of the handler name only; the Handles clause alone ties this method to
    ''' TS_G_Depth_Distr.
    ''' </summary>
    Private Sub TS_G_Depth_Distr_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_G_Depth_Distr.Click
        Graph_Distr_DP.MdiParent = Me
        Graph_Distr_DP.Show()
    End Sub

    Private Sub TS_G_Ploidy_Distr_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TS_G_Ploidy_Distr.Click
        Graph_Distr_PL.MdiParent = Me
        Graph_Distr_PL.Show()
    End Sub
    Private Sub VCFStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VCFStats.Click
        VCF_Stats.MdiParent = Me
        VCF_Stats.Show()
    End Sub

    Private Sub plc_MergeFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plc_MergeFiles.Click
        plc_Merge.MdiParent = Me
        plc_Merge.Show()
    End Sub

    Private Sub VCF_MergeFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VCF_MergeFiles.Click
        VCF_Merge.MdiParent = Me
        VCF_Merge.Show()
    End Sub


    ''' <summary>
    ''' TileHorizontal stacks the open children one above the other, each taking the full width of
    ''' the window.
    ''' </summary>
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub
    ''' <summary>
    ''' Opens Graph_Window the same way as the other graph tools, as a child of this window.
    ''' </summary>
    Private Sub WindowsStats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WindowsStats.Click
        Graph_Window.MdiParent = Me
        Graph_Window.Show()
    End Sub
End Class
