Imports System.Windows.Forms.DataVisualization.Charting

Public Class StatsTests
    Shared Function Tabs(ParamArray cells As String()) As String
        Return String.Join(vbTab, cells)
    End Function

    ''' <summary>
    ''' A VCF with AD: 4 samples (S4 as S1), chr01 (12 sites) and chr02 (8 sites); S2 is missing at chr01:300,
    ''' chr01:500 is tri-allelic, chr02:400 has AD last in FORMAT (and no GQ), INFO ends with SOR.
    ''' </summary>
    Friend Shared Function StatsVcf(u As Ui) As String
        Dim info = "QD=20;FS=1;MQ=60;SOR=0.5"
        Dim lines As New List(Of String) From {"##fileformat=VCFv4.2", Tabs("#CHROM", "POS", "ID", "REF", "ALT", "QUAL", "FILTER", "INFO", "FORMAT", "S1", "S2", "S3", "S4")}
        For i = 1 To 12
            Dim p = CStr(i * 100)
            If p = "300" Then
                lines.Add(Tabs("chr01", p, ".", "A", "G", "50", "PASS", info, "GT:AD:GQ", "0/1:10,10:99", "./.:.:.", "1/1:0,20:99"))
            ElseIf p = "500" Then
                lines.Add(Tabs("chr01", p, ".", "A", "G,T", "50", "PASS", info, "GT:AD:GQ", "1/2:0,10,10:99", "0/0:20,0,0:99", "0/1:10,10,0:99"))
            Else
                lines.Add(Tabs("chr01", p, ".", "A", "G", "50", "PASS", info, "GT:AD:GQ", "0/1:10,10:99", "0/0:20,0:99", "1/1:0,20:99"))
            End If
        Next
        For i = 1 To 8
            If i = 4 Then
                lines.Add(Tabs("chr02", "400", ".", "C", "T", "50", "PASS", info, "GT:DP:AD", "0/1:20:10,10", "0/0:20:20,0", "0/1:20:15,5"))
            Else
                lines.Add(Tabs("chr02", CStr(i * 100), ".", "C", "T", "50", "PASS", info, "GT:AD:GQ", "0/1:10,10:99", "0/0:20,0:99", "0/1:15,5:99"))
            End If
        Next
        Return u.Write("run.vcf", lines.Select(Function(l) If(l.StartsWith("chr"), l & vbTab & l.Split(CChar(vbTab))(9), l)).ToArray())
    End Function

    ''' <summary>Runs VCF Stats from the menu with the three procedures and both distributions.</summary>
    Friend Shared Sub RunStats(u As Ui, Optional windowKb As String = Nothing)
        u.Open(u.Main.VCFStats, StatsVcf(u))
        Dim f = u.Forms.VCF_Stats
        If windowKb IsNot Nothing Then f.W_Size.Text = windowKb
        f.RG_Stats.Checked = True : f.RW_Stats.Checked = True : f.RD_Stats.Checked = True
        f.A_Depth_Distr.Checked = True : f.A_Ploidy_Distr.Checked = True
        u.Click(f.Run_Procs)
    End Sub

    ''' <summary>
    ''' Runs VCF Stats on a VCF of 2 samples without GQ, only the QD filter, depths 30 to 100 in 5
    ''' classes and 1 kb windows: chr01 has no site from 200 to 3500, S1 reads 40 then 80 at 3600.
    ''' </summary>
    Friend Shared Sub RunGapStats(u As Ui)
        Dim site = Function(p As String, s1 As String) Tabs("chr01", p, ".", "A", "G", "50", "PASS", "QD=20", "GT:AD", s1, "0/0:40,0")
        Dim vcf = u.Write("gap.vcf", "##fileformat=VCFv4.2", Tabs("#CHROM", "POS", "ID", "REF", "ALT", "QUAL", "FILTER", "INFO", "FORMAT", "S1", "S2"),
                          site("100", "0/1:20,20"), site("200", "0/1:20,20"), site("3500", "0/1:20,20"), site("3600", "0/1:40,40"))
        Dim f = u.Forms.VCF_Stats
        If f.Visible Then u.Click(f.Input_File, vcf) Else u.Open(u.Main.VCFStats, vcf)
        f.W_Size.Text = "1" : f.NB_Cl_Dp.SelectedItem = "5" : f.F_QD.Checked = True
        f.CBox_Low_Deep.Checked = True : f.Low_Deep.Text = "30" : f.CBox_High_Deep.Checked = True : f.High_Deep.Text = "100"
        f.RG_Stats.Checked = True : f.RW_Stats.Checked = True : f.RD_Stats.Checked = True : f.A_Depth_Distr.Checked = True
        u.Click(f.Run_Procs)
    End Sub

    Shared Function Row(lines As String(), ParamArray start As String()) As String()
        Return lines.First(Function(l) l.StartsWith(Tabs(start) & vbTab)).Split(CChar(vbTab))
    End Function

    <Fact>
    Sub VcfStatsWritesTheFourStatisticsFiles()
        Ui.Run(
            Sub(u)
                RunStats(u)
                Assert.Contains("20 records scaned", u.Messages.Last())
                Assert.True(File.Exists(Path.Combine(u.Dir, "runvcf.log")))
                Dim glob = File.ReadAllLines(Path.Combine(u.Dir, "Stats-Global-run-001.txt"))
                Dim depth = File.ReadAllLines(Path.Combine(u.Dir, "Stats-DistrDepth-run-001.txt"))
                Dim ploidy = File.ReadAllLines(Path.Combine(u.Dir, "Stats-DistrPloidy-run-001.txt"))
                Dim wind = File.ReadAllLines(Path.Combine(u.Dir, "Stats-Window-run-001.txt"))
                ' The line whose FORMAT ends with AD is valid: no site lacks AD, chr02 S1 has 8 valid calls.
                Assert.Contains("## -> Because of missing Allelic data (AD field):" & vbTab & "0", glob)
                Assert.Contains("## SOR Distribution on sites by chromosome", glob)
                Assert.Equal({"2", "chr02", "1", "S1", "0", "0", "8", "160", "8"}, Row(depth, "2", "chr02", "1").Take(9))
                ' S2 misses one call on chr01: MD 1, NB 11, all 11 homozygous (ratio class "=1.000").
                Assert.Equal({"1", "chr01", "2", "S2", "1", "0", "11"}, Row(ploidy, "1", "chr01", "2").Take(7))
                Assert.Equal("11", Row(ploidy, "1", "chr01", "2").Last())
                ' S3 on chr02 reads 15 of 20: ratio 0.75, class "<0.800" (the sixth class).
                Assert.Equal("8", Row(ploidy, "2", "chr02", "3")(7 + 5))
                ' One 100 kb window per chromosome: chr01 from 0 to 100000 with 12 sites, S1 NB 12, mean depth 20.
                Assert.Equal({"1", "chr01", "0", "100000", "12", "0", "0", "12", "20"}, Row(wind, "1", "chr01").Take(9))

                ' After the gap every passed window is written, and the sites at 3500 and 3600 land in 3000-4000.
                RunGapStats(u)
                wind = File.ReadAllLines(Path.Combine(u.Dir, "Stats-Window-gap-001.txt"))
                Assert.Equal({"0-1000-2", "1000-2000-0", "2000-3000-0", "3000-4000-2"},
                             wind.Where(Function(l) l.StartsWith("1" & vbTab & "chr01")).Select(Function(l) String.Join("-", l.Split(CChar(vbTab)).Skip(2).Take(3))))
                ' Depth classes of 15 from the minimum 30: S1's 40s in "<45", its 80 in "<90".
                depth = File.ReadAllLines(Path.Combine(u.Dir, "Stats-DistrDepth-gap-001.txt"))
                Assert.Equal({"<45", "<60", "<75", "<90", "<105", ">=105"}, Row(depth, "# NChr").Skip(8))
                Assert.Equal({"3", "0", "0", "1", "0", "0"}, Row(depth, "1", "chr01", "1").Skip(8))
                ' S2 without a call in the window gets no ploidy of its own, not S1's.
                Dim site = Function(p As String) Tabs("chr01", p, ".", "A", "G", "50", "PASS", "QD=20", "GT:AD", "0/1:20,20", "./.:.")
                u.Click(u.Forms.VCF_Stats.Input_File, u.Write("miss.vcf", "##fileformat=VCFv4.2", Tabs("#CHROM", "POS", "ID", "REF", "ALT", "QUAL", "FILTER", "INFO", "FORMAT", "S1", "S2"), site("100"), site("200")))
                u.Click(u.Forms.VCF_Stats.Run_Procs)
                Assert.Equal("0", Row(File.ReadAllLines(Path.Combine(u.Dir, "Stats-Window-miss-001.txt")), "1", "chr01").Last())
                ' Local mode: S1, excluded at the tri-allelic chr01:100, is not binned there in the ploidy distribution.
                Dim f = u.Forms.VCF_Stats
                u.Click(f.Input_File, u.Write("tri.vcf", "##fileformat=VCFv4.2", Tabs("#CHROM", "POS", "ID", "REF", "ALT", "QUAL", "FILTER", "INFO", "FORMAT", "S1", "S2"),
                                              Tabs("chr01", "100", ".", "A", "G,T", "50", "PASS", "QD=20", "GT:AD", "0/1:10,5,5", "0/0:20,0,0"),
                                              Tabs("chr01", "200", ".", "A", "G", "50", "PASS", "QD=20", "GT:AD", "0/1:10,10", "0/0:20,0")))
                f.CBox_Low_Deep.Checked = False : f.CBox_High_Deep.Checked = False
                f.M_All_Local.Checked = True : f.RD_Stats.Checked = True : f.A_Ploidy_Distr.Checked = True
                u.Click(f.Run_Procs)
                ' MD 0, ED 1, NB 1: the site at 200 in the first class alone.
                Assert.Equal({"0", "1", "1", "1", "0", "0", "0"}, Row(File.ReadAllLines(Path.Combine(u.Dir, "Stats-DistrPloidy-tri-001.txt")), "1", "chr01", "1").Skip(4).Take(7))
            End Sub)
    End Sub
End Class
