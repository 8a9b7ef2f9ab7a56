Imports System.Reflection

Public Class ChromosomeTests
    Shared Function Tabs(ParamArray cells As String()) As String
        Return String.Join(vbTab, cells)
    End Function

    Shared Function Member(o As Object, n As String) As Object
        Return o.GetType().GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>A control of the form, public or not.</summary>
    Shared Function ControlOf(f As Form, n As String) As Object
        Return f.GetType().GetProperty(n, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>A grouped .SpAl, chr02 before chr01: X1 carries G1 on the first half, G1 and G2 after.</summary>
    Friend Shared Function GroupedSpAl(u As Ui) As String
        Dim rows As New List(Of String) From {"## x", Tabs("#CHROM", "POS", "REF", "ALT", "SP-All_G1(-1-)", "SP-All_G2(-2-)", "X1", "X2")}
        For Each c In {"chr02", "chr01"}
            For p = 1 To 10
                rows.Add(Tabs(c, CStr(p * 100000), "A", "G", "0/0", "1/1", If(p <= 5, "0-2-0", "0-1-1"), If(p <= 5, "0-0-2", "0-2-0")))
            Next
        Next
        Return u.Write("pop.SpAl", rows.ToArray())
    End Function

    Friend Shared Function Plc(u As Ui) As String
        Return u.Write("p.plc", "## d", "## Ploidy configuration description:", Tabs("CHR", "1", "chr01", "0", "1000"), Tabs("Acc", "1", "X1", "2"))
    End Function

    Shared Function XStrips(c As DataVisualization.Charting.Chart) As String()
        Return c.ChartAreas.SelectMany(Function(a) a.AxisX.StripLines.Select(Function(s) a.Name & ":" & s.IntervalOffset.ToString(Globalization.CultureInfo.InvariantCulture))).ToArray()
    End Function

    ''' <summary>
    ''' Regroups the grouped .SpAl open in CHR_SpAll or CHR_Segment: windows of 3 sites at 50 % overlap
    ''' start every 2 sites up to the last site, 1 site at 60 % overlap steps by 1, and 50 kb at 60 %
    ''' overlap start every 20 kb up to the chromosome's end, where X1's G1 frequency is half (as the
    ''' form rounds it).
    ''' </summary>
    Shared Sub OverlappingWindows(f As Form, half As String)
        Dim c = Function(n As String) ControlOf(f, n)
        c("W_SNP").Checked = True
        c("W_Size").Text = "3"
        c("W_Step").SelectedIndex = 5
        Dim pts = Function() CType(c("Chart1"), DataVisualization.Charting.Chart).Series("G1-2").Points.Select(Function(x) x.XValue & "=" & Math.Round(x.YValues(0), 3).ToString(Globalization.CultureInfo.InvariantCulture)).ToArray()
        Assert.Equal({"20=1", "50=1", "70=0.75", "90=" & half, "100=" & half}, pts())
        c("W_Size").Text = "1"
        c("W_Step").SelectedIndex = 6
        Assert.Equal(10, pts().Length)
        c("W_KB").Checked = True
        Assert.EndsWith("=" & half, pts().Last())
    End Sub

    ''' <summary>
    ''' Reads a grouped .SpAl in CHR_SpAll or CHR_Segment and shows its data numbers in windows of 2 sites:
    ''' chr02, read first, has 2 sites in its window and chr01 one, and the right axis of each reaches 2.
    ''' </summary>
    Friend Shared Sub DataNumbers(u As Ui, f As Form)
        Dim c = Function(n As String) ControlOf(f, n)
        u.Click(c("Input_File"), u.Write("dn.SpAl", "## x", Tabs("#CHROM", "POS", "REF", "ALT", "SP-All_G1(-1-)", "SP-All_G2(-2-)", "X1"),
                                         Tabs("chr02", "100000", "A", "G", "0/0", "1/1", "0-2-0"), Tabs("chr02", "200000", "A", "G", "0/0", "1/1", "0-2-0"),
                                         Tabs("chr01", "100000", "A", "G", "0/0", "1/1", "0-2-0")))
        c("DN").Checked = True
        c("W_SNP").Checked = True
        c("W_Size").Text = "2"
        c("W_Step").SelectedIndex = 1
        Assert.Equal(2, CType(c("Chart1"), DataVisualization.Charting.Chart).ChartAreas("chr01").AxisY2.Maximum)
    End Sub

    <Fact>
    Sub SpecificAllelesRepresentationShowsGroupFrequenciesAndKeepsLimitsByChromosome()
        Ui.Run(
            Sub(u)
                ' A .plc is refused with the format message.
                u.Open(u.Main.Chromosome_Painting, Plc(u))
                Assert.Contains("not at the right format", u.Messages.Single())
                u.Messages.Clear()
                Dim f = u.Forms.CHR_SpAll
                u.Click(f.Input_File, GroupedSpAl(u))
                ' X1's G1 frequency along chr01 (positions in units of 10 kb): 1 on the first half, 0.5 after.
                Dim g1 = f.Chart1.Series("G1-2").Points
                Assert.Equal("chr01", f.Chart1.Series("G1-2").ChartArea)
                Assert.Equal(1, g1(0).YValues(0), 3)
                Assert.Equal(0.49, g1(9).YValues(0), 3)
                OverlappingWindows(f, "0.49")
                f.Chroms.SelectedIndex = 1
                u.Pump(50)
                Dim opt = CType(Member(f, "Limits"), CHR_SpAll_Opt)
                opt.Val_Lim.Text = "55"
                opt.Add.PerformClick()
                Assert.Equal({"chr01:55", "chr01:100"}, XStrips(f.Chart1))
                ' Modify to 0 or to another limit keeps the limit.
                opt.LimValues.Items(1).Selected = True
                For Each v In {"0", "100"}
                    opt.Val_Lim.Text = v
                    opt.Modif.PerformClick()
                Next
                Assert.Equal({"chr01:55", "chr01:100"}, XStrips(f.Chart1))
                Dim lim = Path.Combine(u.Dir, "pop.Limits")
                u.Click(f.Limits_Save_As_NEW_File, lim)
                Assert.Equal({"#TELLAVEL-Div-LimitsFile", Tabs("2", "2"), Tabs("chr02", "100", "0"), Tabs("chr01", "100", "0", "55")}, File.ReadAllLines(lim).Where(Function(l) l <> ""))
                ' The limit deleted, then read back from the file on its own chromosome.
                opt.LimValues.Items(1).Selected = True
                opt.Del.PerformClick()
                Assert.Empty(XStrips(f.Chart1))
                u.Click(f.Limits_Load_File, lim)
                Assert.Equal({"chr01:55", "chr01:100"}, XStrips(f.Chart1))
                Assert.Empty(u.Messages)
            End Sub)
    End Sub

    <Fact>
    Sub ConcatenatedFileEndsEachChromosomeAtItsLastPosition()
        Ui.Run(
            Sub(u)
                Dim spal = u.Write("c.SpAl", "## a", Tabs("#CHROM", "POS", "REF", "ALT", "SP-All_G1(-1-)", "SP-All_G3(-3-)", "X1", "X2"),
                                   Tabs("chr01", "100000", "A", "G", "0/0", "1/1", " 1-20", " 1-11"),
                                   Tabs("chr01", "400000", "A", "G", "1/1", ".", " 1-02", "."),
                                   Tabs("chr01", "800000", "C", "T", ".", "0/0", " 2-20", " 2-20"))
                ' After a grouped file viewed with its data numbers: one value a site, no data number.
                u.Open(u.Main.Chromosome_Painting, GroupedSpAl(u))
                Dim f = u.Forms.CHR_SpAll
                DataNumbers(u, f)
                u.Click(f.Input_File, spal)
                Assert.False(f.DN.Checked)
                Assert.Contains("Window size = 1 SNP", f.Chart1.Titles.Select(Function(t) t.Text))
                f.Chroms.SelectedIndex = 1
                u.Pump(50)
                Dim opt = CType(Member(f, "Limits"), CHR_SpAll_Opt)
                Assert.Equal({"0", "80"}, opt.LimValues.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            End Sub)
    End Sub

    <Fact>
    Sub SegmentationIsPaintedSavedReopenedAndPainted()
        Ui.Run(
            Sub(u)
                Dim lim = u.Write("pop.Limits", "#TELLAVEL-Div-LimitsFile", "2" & vbTab & "2", Tabs("chr02", "100", "0"), Tabs("chr01", "100", "0", "55"))
                ' Closed after its first file dialog is cancelled.
                u.Open(u.Main.Chromosome_Segmentation)
                u.Forms.CHR_Segment.Close()
                ' A .plc and a VCF are refused with the format message.
                u.Open(u.Main.Chromosome_Segmentation, Plc(u))
                Dim f = u.Forms.CHR_Segment
                u.Click(f.Input_File, u.Write("v.vcf", "##fileformat=VCFv4.2", Tabs("#CHROM", "POS", "ID", "REF", "ALT", "QUAL", "FILTER", "INFO", "FORMAT", "X1"), Tabs("chr01", "100", ".", "A", "G", "50", "PASS", ".", "GT", "0/1")))
                Assert.Equal(2, u.Messages.Where(Function(m) m.Contains("not at the right format")).Count())
                u.Messages.Clear()
                u.Click(f.Input_File, GroupedSpAl(u))
                u.Click(f.Load_Limits, lim)
                Assert.Equal({"chr01:55", "chr01:100"}, XStrips(f.Chart1))
                Assert.Contains(0.5, f.Chart1.ChartAreas("chr01").AxisY.StripLines.Select(Function(s) s.IntervalOffset))
                f.Picture1.Refresh()
                u.Pump(50)
                ' Pick a group in the legend, then a haplotype segment, as a user clicks them.
                Dim leg = CType(Member(f, "P_Leg"), Integer(,))
                Dim pt = CType(Member(f, "P_Pt"), Integer(,,))
                Dim click = Sub(x As Integer, y As Integer) GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Picture1, {New MouseEventArgs(MouseButtons.Left, 1, x + 1, y + 1, 0)})
                click(leg(1, 0), leg(1, 1))
                click(pt(1, 0, 0), pt(1, 0, 2))
                click(pt(2, 0, 0), pt(2, 0, 2))
                click(leg(2, 0), leg(2, 1))
                click(pt(1, 1, 0), pt(1, 1, 2))
                Dim seg = Path.Combine(u.Dir, "X1.Chr_Seg")
                u.Click(f.Seg_New, seg)
                ' Nothing left to lose right after the save.
                u.Click(f.Clear_All)
                Assert.Equal({Tabs("2", "chr01", "100"), Tabs("0", "1", "1", "-1", "-1"), Tabs("55", "2", "-1", "-1", "-1")},
                             File.ReadAllLines(seg).SkipWhile(Function(l) Not l.Contains("chr01")).Take(3))
                u.Click(f.Seg_Open, seg)
                Assert.Equal("X1.Chr_Seg", f.Model_File.Text)
                u.Open(u.Main.Chrom_Segmentation_Visu, seg)
                u.Forms.CHR_Segment_Visu.Contr_Group.PerformClick()
                u.Pump(50)
                ' chr01: G1 on 2 x 55, G2 on 45 of the painted length.
                Dim r = u.Main.MdiChildren.OfType(Of Resultats)().Last()
                Assert.Contains(Tabs("chr01", "0.00", "71.00", "29.00"), r.Text1.Lines)
                Dim txt = Path.Combine(u.Dir, "contrib.txt")
                u.Click(r.Save, txt)
                Assert.Contains(Tabs("Total", "0.00", "71.00", "29.00"), File.ReadAllLines(txt))
                Assert.Empty(u.Messages)
                OverlappingWindows(f, "0.495")
                DataNumbers(u, f)
            End Sub)
    End Sub
End Class
