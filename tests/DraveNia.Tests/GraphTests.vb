Imports System.Windows.Forms.DataVisualization.Charting

Public Class GraphTests
    Shared Function Points(s As Series) As String()
        Return s.Points.Select(Function(p) p.XValue.ToString(Globalization.CultureInfo.InvariantCulture) & "=" & p.YValues(0).ToString(Globalization.CultureInfo.InvariantCulture)).ToArray()
    End Function

    <Fact>
    Sub GlobalStatisticsShowsTheFileAndRecordsOneFilePerPage()
        Ui.Run(
            Sub(u)
                StatsTests.RunStats(u)
                u.Open(u.Main.GlobalStatistics, Path.Combine(u.Dir, "Stats-Global-run-001.txt"))
                Dim g = u.Forms.Graph_Global
                g.D_Type.SelectedItem = "Quality distrib.(5) / Accession"
                u.Pump(50)
                ' S1: the AD-last line has no GQ (bin 0), the 19 others GQ 99 (last bin).
                Dim q = Points(g.Chart1.Series("S1"))
                Assert.Equal(21, q.Length)
                Assert.Equal("2.5=1", q(0))
                Assert.Equal("102.5=19", q(20))
                ' Copy graph runs to its end (the EMF of the stand-in is read back as a Metafile).
                Ui.Mouse(g.Copier_Graph, MouseButtons.Left)
                ' 4 accessions at 3 a page: 2 pages.
                g.ACC_Page.SelectedIndex = 2
                Ui.Mouse(g.Record_Graphs, MouseButtons.Right)
                Assert.Equal(2, Directory.GetFiles(Path.Combine(u.Dir, "Stats-Global-run-001"), "*.emf").Length)
                ' A file without quality sections (no GQ) shows empty quality bins.
                StatsTests.RunGapStats(u)
                u.Click(g.Input_File, Path.Combine(u.Dir, "Stats-Global-gap-001.txt"))
                g.D_Type.SelectedItem = "Quality distrib.(5) / Accession"
                Assert.All(Points(g.Chart1.Series("S2")), Sub(p) Assert.EndsWith("=0", p))
                g.D_Type.SelectedItem = "Quality distrib.(5) / Chromosome"
                Assert.Equal(21, Points(g.Chart1.Series("chr01")).Count(Function(p) p.EndsWith("=0")))
            End Sub)
    End Sub

    <Fact>
    Sub DepthDistributionShowsOneSeriesPerChromosome()
        Ui.Run(
            Sub(u)
                StatsTests.RunStats(u)
                u.Open(u.Main.TS_G_Depth_Distr, Path.Combine(u.Dir, "Stats-DistrDepth-run-001.txt"))
                Dim g = u.Forms.Graph_Distr_DP
                Dim p = Points(g.Chart1.Series("1-2"))
                Assert.Equal(21, p.Length)
                Assert.Equal({"0=8", "50=0"}, p.Take(2))
                ' The third accession, then 2 a page, then 1 a page again: the first accession is shown, as the list says.
                g.Units.SelectedIndex = 2
                g.ACC_Page.SelectedIndex = 1
                g.ACC_Page.SelectedIndex = 0
                Assert.Equal({"1-1", "1-2"}, g.Chart1.Series.Select(Function(x) x.Name))
                g.ACC_Page.SelectedIndex = 2
                Ui.Mouse(g.Record_Graphs, MouseButtons.Right)
                Assert.Equal(2, Directory.GetFiles(Path.Combine(u.Dir, "Stats-DistrDepth-run-001-Abs"), "*.emf").Length)
            End Sub)
    End Sub

    <Fact>
    Sub PloidyDistributionShowsTheRatioClassesFromHalf()
        Ui.Run(
            Sub(u)
                StatsTests.RunStats(u)
                u.Open(u.Main.TS_G_Ploidy_Distr, Path.Combine(u.Dir, "Stats-DistrPloidy-run-001.txt"))
                Dim g = u.Forms.Graph_Distr_PL
                g.Units.SelectedIndex = 2
                u.Pump(50)
                ' S3 on chr02: 8 sites at ratio 0.75; S3 on chr01: 11 homozygous sites in the last class (=1.000).
                Dim p = Points(g.Chart1.Series("3-2"))
                Assert.Equal(11, p.Length)
                Assert.Equal("0.5=0", p(0))
                Assert.Equal("0.75=8", p(5))
                Assert.Equal("1=11", Points(g.Chart1.Series("3-1"))(10))
            End Sub)
    End Sub

    <Fact>
    Sub WindowsStatsShowsAVariableAlongTheChromosome()
        Ui.Run(
            Sub(u)
                ' 1 kb windows: chr01 has 0-1000 (9 sites) and 1000-2000 (3 sites).
                StatsTests.RunStats(u, "1")
                u.Open(u.Main.WindowsStats, Path.Combine(u.Dir, "Stats-Window-run-001.txt"))
                Dim g = u.Forms.Graph_Window
                g.Vars.SelectedItem = "NB"
                Assert.Equal({"500=9", "1500=3"}, Points(g.Chart1.Series("S1")))
                ' S3 is homozygous (F) on 8 of its 9 sites in the first window, on all 3 in the second.
                g.V_Percent.Checked = True
                g.Vars.SelectedItem = "F"
                g.Units.SelectedIndex = 2
                Dim s3 = g.Chart1.Series("S3").Points
                Assert.Equal(800 / 9, s3(0).YValues(0), 3)
                Assert.Equal(100, s3(1).YValues(0), 3)
                g.Chroms.SelectedIndex = 1
                Assert.Equal({"500=0"}, Points(g.Chart1.Series("S3")))
                ' One accession a page: Record graphs writes 4 pictures of the variable.
                Ui.Mouse(g.Record_Graphs, MouseButtons.Right)
                Assert.Equal(4, Directory.GetFiles(Path.Combine(u.Dir, "Stats-Window-run-001-F"), "*.emf").Length)
                ' The window keeps its 4 accessions when VCF Stats reads a VCF of 2.
                StatsTests.RunGapStats(u)
                g.Units.SelectedIndex = 3
                Assert.Equal("S4", g.Chart1.Series.Single().Name)
                ' A window file written with the QD filter alone: the windows after the gap are there.
                u.Click(g.Input_File, Path.Combine(u.Dir, "Stats-Window-gap-001.txt"))
                g.Vars.SelectedItem = "NB"
                Assert.Equal({"500=2", "3500=2"}, Points(g.Chart1.Series("S1")))
            End Sub)
    End Sub
End Class
