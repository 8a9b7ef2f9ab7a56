''' <summary>
''' Drives the genotype tools through the Ui helper. It writes small VCF and plc inputs into u.Dir,
''' clicks through each form the way a user would, and checks the output files line by line. MakePlc
''' needs the run.vcf and window file that StatsTests.RunStats leaves in u.Dir, and the calling test
''' reads run.vcf again afterwards. GtVcf and GtPlc are a shared three-accession fixture. Some steps
''' reuse files written earlier in the same test, such as gt.plc, so the order of steps inside a
''' test matters.
''' </summary>
Public Class GenotypeTests
    Shared Function Tabs(ParamArray cells As String()) As String
        Return String.Join(vbTab, cells)
    End Function

    ''' <summary>VCF Stats (1 kb windows), then Ploidy configuration: S3 triploid on chr01 from 1000 on.</summary>
    Friend Shared Function MakePlc(u As Ui) As String
        ' RunStats writes Stats-Window-run-001.txt and run.vcf into u.Dir, so it must run before
        ' the window file is picked below.
        StatsTests.RunStats(u, "1")
        u.Main.Ploidy_Conf.PerformClick()
        u.Pump(100)
        Dim pc = u.Forms.Ploid_Conf
        pc.Def_Pl.SelectedIndex = 0
        Dim plc = Path.Combine(u.Dir, "run.plc")
        ' Two paths are handed over in order: the window file to read, then the plc path.
        ' Save_Conf later writes to that second path, and MakePlc returns it.
        u.Click(pc.Window_File, Path.Combine(u.Dir, "Stats-Window-run-001.txt"), plc)
        pc.Units.SelectedIndex = 2
        pc.Chroms.SelectedIndex = 0
        pc.Pos.Text = "1000"
        pc.Pl_N.SelectedItem = "3"
        ' The plc checked at 252 stores this change as "S3 2 1000 3": S3 has base ploidy 2, then
        ' ploidy 3 from position 1000.
        pc.Var_Add.PerformClick()
        pc.Save_Conf.PerformClick()
        Return plc
    End Function

    <Fact>
    Sub PloidyConfigurationWritesThePlcWithAPloidyChange()
        Ui.Run(
            Sub(u)
                Dim plc = File.ReadAllLines(MakePlc(u))
                Assert.Contains("## Ploidy configuration description:", plc)
                ' The first six lines after the # headers show chr01 spanning 0–2000 and chr02
                ' 0–1000, with every accession diploid except S3's one change.
                Assert.Equal({Tabs("CHR", "1", "chr01", "0", "2000"), Tabs("Acc", "1", "S1", "2"), Tabs("Acc", "2", "S2", "2"), Tabs("Acc", "3", "S3", "2", "1000", "3"), Tabs("Acc", "4", "S4", "2"),
                              Tabs("CHR", "2", "chr02", "0", "1000")}, plc.SkipWhile(Function(l) l.StartsWith("#")).Take(6))
                ' S4: a variation moved past the other stays in order, and both outlive a change of the accession's ploidy.
                Dim pc = u.Forms.Ploid_Conf
                pc.Units.SelectedIndex = 3
                ' The positions are added out of order, 1500 then 500. Item 0 selected at 260 is
                ' the 500 entry, so the list is kept sorted by position.
                For Each v In {({"1500", "4"}), ({"500", "3"})}
                    pc.Pos.Text = v(0) : pc.Pl_N.SelectedItem = v(1) : pc.Var_Add.PerformClick()
                Next
                pc.TabMod.Items(0).Selected = True
                pc.Pos.Text = "1800"
                ' Moving the 500 entry to 1800 puts it after 1500. The expected line lists 1500
                ' before 1800, so the order is rebuilt when an entry is updated.
                pc.Var_Upd.PerformClick()
                pc.Pl_A.SelectedItem = "3"
                ' The accession's base ploidy changes from 2 to 3, and both variations must still
                ' be there, giving "S4 3 1500 4 1800 3".
                pc.Acc_Upd.PerformClick()
                pc.Save_Conf.PerformClick()
                Assert.Contains(Tabs("Acc", "4", "S4", "3", "1500", "4", "1800", "3"), File.ReadAllLines(Path.Combine(u.Dir, "run.plc")))
            End Sub)
    End Sub

    <Fact>
    Sub GenotypeCallingCallsFromAdWithThePloidyOfEachPosition()
        Ui.Run(
            Sub(u)
                Dim plc = MakePlc(u)
                ' The same reads without GT: FORMAT "AD:GQ", and "DP:AD" (AD last) at chr02:400; then a scaffold record.
                Dim ad = u.Write("ad.vcf", File.ReadAllLines(Path.Combine(u.Dir, "run.vcf")).Select(
                    Function(l) If(l.StartsWith("#"), l, String.Join(vbTab, l.Split(CChar(vbTab)).Select(Function(c, i) If(i < 8, c, c.Substring(c.IndexOf(":") + 1)))))).Concat(
                    {Tabs("scaffold_1", "100", ".", "C", "T", "50", "PASS", "QD=20", "AD", "10,10", "20,0", "0,20", "10,10")}).ToArray())
                u.Open(u.Main.SNPCalling, ad)
                Dim sc = u.Forms.SNP_Call
                ' A VCF given for the plc is refused with its own warning.
                u.Click(sc.PLC_File, ad)
                ' A plc chooser given a .vcf must reject it with this exact warning and keep the
                ' plc unset until the next click.
                Assert.Equal("Only '.PLC' files are allowed !", u.Messages.Last())
                u.Click(sc.PLC_File, plc)
                Dim gt = Path.Combine(u.Dir, "gt.vcf")
                u.Click(sc.Output_File, gt)
                u.Click(sc.Run_Procs)
                Dim rows = File.ReadAllLines(gt).Where(Function(l) Not l.StartsWith("#")).Select(Function(l) l.Split(CChar(vbTab))).ToList()
                ' Column 8 is FORMAT, so 1-based accession n sits in column 8+n. Only the first
                ' colon-separated field, the call, is compared. First throws if no row has that
                ' chromosome and position.
                Dim cell = Function(chrom As String, pos As String, acc As Integer) rows.First(Function(r) r(0) = chrom And r(1) = pos)(8 + acc).Split(":"c)(0)
                Assert.Equal({"0/1", "0/0", "1/1", "0/1"}, {1, 2, 3, 4}.Select(Function(a) cell("chr01", "900", a)))
                ' S3 is triploid from chr01:1000 on.
                Assert.Equal("1/1/1", cell("chr01", "1000", 3))
                ' At the same position S1 stays diploid, so only S3's call gets three alleles.
                Assert.Equal("0/1", cell("chr01", "1000", 1))
                ' AD last in FORMAT is read too.
                Assert.Equal({"0/1", "0/0", "0/1"}, {1, 2, 3}.Select(Function(a) cell("chr02", "400", a)))
                ' The scaffold record is written without calls.
                Assert.Equal({".", ".", ".", "."}, {1, 2, 3, 4}.Select(Function(a) cell("scaffold_1", "100", a)))
                ' A second run describes itself once.
                u.Click(sc.Run_Procs)
                ' Writing a second time to the same output must replace the description header,
                ' not add another copy of it.
                Assert.Single(File.ReadAllLines(gt), Function(l) l.StartsWith("## SNP calling on file:"))
                ' Without any ploidy change, the site without ALT is called too.
                u.Click(sc.Input_File, u.Write("gt.vcf", GtVcf, Tabs("chr01", "500", ".", "A", ".", "50", "PASS", ".", "AD:GT", "20:./.", "20:./.", "20:./.")))
                u.Click(sc.PLC_File, u.Write("gt_P01.plc", GtPlc))
                u.Click(sc.Output_File, Path.Combine(u.Dir, "gt-call.vcf"))
                u.Click(sc.Run_Procs)
                ' The site without ALT has 20 reads for each accession and is called 0/0. The
                ' existing AD value is kept, and the call is written into the GT field after it.
                Assert.StartsWith(Tabs("chr01", "500", ".", "A", ".", "50", "PASS", ".", "AD:GT", "20:0/0"), File.ReadAllLines(Path.Combine(u.Dir, "gt-call.vcf")).Last())
                ' With a ploidy change too, a record cut short stops the run with its error instead of being called.
                u.Click(sc.Input_File, u.Write("cut.vcf", File.ReadAllLines(ad).Concat({Tabs("chr02", "900", ".", "C", "T", "50", "PASS", "QD=20", "AD", "10,10", "20,0")}).ToArray()))
                u.Click(sc.PLC_File, plc)
                u.Click(sc.Output_File, Path.Combine(u.Dir, "cut-call.vcf"))
                ' PerformClick is called directly, so the IndexOutOfRangeException raised by the
                ' run reaches Assert.Throws.
                Assert.Throws(Of IndexOutOfRangeException)(Sub() sc.Run_Procs.PerformClick())
            End Sub)
    End Sub

    ' A GT VCF whose FORMAT ends with GT, one chromosome, and its diploid ploidy configuration.
    Const GtVcf = "##fileformat=VCFv4.2" & vbLf &
        "#CHROM" & vbTab & "POS" & vbTab & "ID" & vbTab & "REF" & vbTab & "ALT" & vbTab & "QUAL" & vbTab & "FILTER" & vbTab & "INFO" & vbTab & "FORMAT" & vbTab & "S1" & vbTab & "S2" & vbTab & "S3" & vbLf &
        "chr01" & vbTab & "100" & vbTab & "." & vbTab & "A" & vbTab & "G" & vbTab & "50" & vbTab & "PASS" & vbTab & "." & vbTab & "AD:GT" & vbTab & "9,0:0/0" & vbTab & "5,5:0/1" & vbTab & "0,9:1/1" & vbLf &
        "chr01" & vbTab & "200" & vbTab & "." & vbTab & "A" & vbTab & "G" & vbTab & "50" & vbTab & "PASS" & vbTab & "." & vbTab & "AD:GT" & vbTab & "9,0:0/0" & vbTab & "9,0:0/0" & vbTab & "0,9:1/1" & vbLf &
        "chr01" & vbTab & "300" & vbTab & "." & vbTab & "A" & vbTab & "G" & vbTab & "50" & vbTab & "PASS" & vbTab & "." & vbTab & "AD:GT" & vbTab & "5,5:0/1" & vbTab & ".:./." & vbTab & "0,9:1/1" & vbLf &
        "chr01" & vbTab & "400" & vbTab & "." & vbTab & "A" & vbTab & "G" & vbTab & "50" & vbTab & "PASS" & vbTab & "." & vbTab & "AD:GT" & vbTab & "0,9:1/1" & vbTab & "0,9:1/1" & vbTab & "9,0:0/0"
    ''' <summary>
    ''' Unlike ExcludingPlc's header, this one keeps all three accessions and lists no exclusions,
    ''' each diploid on chr01 from 0 to 1000.
    ''' </summary>
    Const GtPlc = "## d" & vbLf & "## Ploidy configuration file for SNP calling" & vbLf & "## - Accessions:" & vbLf & "## " & vbTab & "All accessions kept on:" & vbTab & "3" & vbLf &
        "## Ploidy configuration description:" & vbLf & "CHR" & vbTab & "1" & vbTab & "chr01" & vbTab & "0" & vbTab & "1000" & vbLf &
        "Acc" & vbTab & "1" & vbTab & "S1" & vbTab & "2" & vbLf & "Acc" & vbTab & "2" & vbTab & "S2" & vbTab & "2" & vbLf & "Acc" & vbTab & "3" & vbTab & "S3" & vbTab & "2"

    ''' <summary>Writes a plc that keeps the accessions named after the excluded one, diploid on chr01.</summary>
    Friend Shared Function ExcludingPlc(u As Ui, name As String, excluded As String, ParamArray kept As String()) As String
        ' Example: name "gt_x.plc", excluded "S3", kept {"S1","S2"} writes "2 accessions kept on
        ' 3", lists S3 as excluded, then "Acc 1 S1 2" and "Acc 2 S2 2".
        Return u.Write(name, {"## d", "## Ploidy configuration file for SNP calling", "## - Accessions:", "## " & vbTab & kept.Length & " accessions kept on " & kept.Length + 1,
                              "## " & vbTab & "List of excluded accessions:", "## " & vbTab & excluded, "## Ploidy configuration description:", Tabs("CHR", "1", "chr01", "0", "1000")}.Concat(
                              kept.Select(Function(a, i) Tabs("Acc", CStr(i + 1), a, "2"))).ToArray())
    End Function

    Shared Function Matrix(file As String) As Double()
        ' Skips three header lines and stops at the next line that starts with #. From each row it
        ' drops the first cell (the accession) and the empty cells. With three accessions this
        ' yields the lower triangle in row order: S1-S2, then S1-S3, then S2-S3.
        Return IO.File.ReadAllLines(file).Skip(3).TakeWhile(Function(l) Not l.StartsWith("#")).SelectMany(Function(l) l.Split(CChar(vbTab)).Skip(1)).Where(Function(v) v <> "").Select(Function(v) Double.Parse(v, Globalization.CultureInfo.InvariantCulture)).ToArray()
    End Function

    <Fact>
    Sub DissimilaritiesAreTheSharedAlleleDistanceOverTheSitesOfEachPair()
        Ui.Run(
            Sub(u)
                u.Open(u.Main.SNP_Dissim, u.Write("gt.vcf", GtVcf))
                Dim sd = u.Forms.SNP_Dis
                ' A plc that excludes S3, then one that keeps all: S3 is in the matrix.
                u.Click(sd.PLC_File, ExcludingPlc(u, "gt_x.plc", "S3", "S1", "S2"))
                u.Click(sd.PLC_File, u.Write("gt.plc", GtPlc))
                u.Click(sd.FichID, Path.Combine(u.Dir, "gt.don"))
                u.Click(sd.Output_File, Path.Combine(u.Dir, "gt.dis"))
                u.Click(sd.Run_Procs)
                ' S1-S2: 0.5, 0, (missing), 0 over 3 sites; S1-S3: 1, 1, 0.5, 1 over 4; S2-S3: 0.5, 1, 1 over 3.
                Dim d = Matrix(Path.Combine(u.Dir, "gt.dis"))
                ' Each value is a per-site distance (0 same, 0.5 one allele shared, 1 none) summed
                ' and divided by the number of sites where both have calls. S2's missing call at
                ' 300 removes that site from its pairs.
                Assert.Equal({0.5 / 3, 3.5 / 4, 2.5 / 3}, d, New RoundedEquality())
                ' The -Eff file gives, in the same order, how many sites each pair was compared
                ' on.
                Assert.Equal({3.0, 4, 3}, Matrix(Path.Combine(u.Dir, "gt-Eff.dis")))
                ' With one chromosome its own files are written too.
                Assert.Equal(d, Matrix(Path.Combine(u.Dir, "gt-chr01.dis")))
                ' The DON file opens with its header, the counts "3 1", column titles, then S1
                ' numbered 1.
                Assert.Equal({"@DARwin 5.0 - DON", "3" & vbTab & "1", "N° VCF" & vbTab & "Code VCF", "1" & vbTab & "S1"}, File.ReadAllLines(Path.Combine(u.Dir, "gt.don")).Take(4))
                ' Whole file only: a phased site is read as unphased; a scaffold record after chr01 is left out.
                u.Click(sd.Input_File, u.Write("gt2.vcf", GtVcf, Tabs("chr01", "500", ".", "A", "G", "50", "PASS", ".", "AD:GT", "9,0:0|0", "5,5:0|1", "0,9:1|1"),
                                               Tabs("scaffold_1", "100", ".", "A", "G", "50", "PASS", ".", "AD:GT", "9,0:0/0", "0,9:1/1", "9,0:0/0")))
                u.Click(sd.PLC_File, Path.Combine(u.Dir, "gt.plc"))
                u.Click(sd.FichID, Path.Combine(u.Dir, "gt2.don"))
                u.Click(sd.Output_File, Path.Combine(u.Dir, "gt2.dis"))
                sd.GD_Only.Checked = True
                u.Click(sd.Run_Procs)
                ' Site 500 adds 0.5, 1 and 0.5 to the three sums: (0.5+0.5)/4, (3.5+1)/5,
                ' (2.5+0.5)/3. Counting the scaffold record would have changed every pair.
                Assert.Equal({1 / 4, 4.5 / 5, 3 / 4}, Matrix(Path.Combine(u.Dir, "gt2.dis")), New RoundedEquality())
            End Sub)
    End Sub

    Class RoundedEquality
        Implements IEqualityComparer(Of Double)
        Function Equals1(x As Double, y As Double) As Boolean Implements IEqualityComparer(Of Double).Equals
            ' The tolerance absorbs rounding in the written decimals.
            Return Math.Abs(x - y) < 0.000001
        End Function
        Function GetHashCode1(obj As Double) As Integer Implements IEqualityComparer(Of Double).GetHashCode
            ' A constant hash keeps every value in one bucket, so equality is always decided by
            ' Equals1's tolerance.
            Return 0
        End Function
    End Class

    <Fact>
    Sub ConsensusAddsOneColumnPerConsensusGroup()
        Ui.Run(
            Sub(u)
                ' A scaffold record, then chr01:500 without GT.
                u.Open(u.Main.Acc_Consnensus, u.Write("gt.vcf", GtVcf, Tabs("scaffold_1", "100", ".", "A", "G", "50", "PASS", ".", "GT", "0/0", "0/0", "0/0"), Tabs("chr01", "500", ".", "A", "G", "50", "PASS", ".", "AD", "9,0", "9,0", "0,9")))
                Dim cs = u.Forms.SNP_Cons
                u.Click(cs.PLC_File, u.Write("gt.plc", GtPlc))
                cs.Cs_Ajout.PerformClick()
                u.Pump(100)
                Dim name = u.Main.MdiChildren.OfType(Of Choix_Individus_Cs)().First(Function(f) f.Visible).Cs_Name
                ' The consensus name becomes a VCF column name: a space is refused, a letter kept.
                Dim key = Function(c As Char)
                              Dim e As New KeyPressEventArgs(c)
                              ' OnKeyPress is protected, so it is called by reflection on the name
                              ' box, as typing would call it.
                              GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(name, {e})
                              Return e.Handled
                          End Function
                ' Handled set to True means the key is swallowed and never reaches the text.
                Assert.True(key(" "c))
                Assert.False(key("a"c))
                name.Text = "CS_12"
                u.Choose("S1", "S2")
                u.Click(cs.Output_File, Path.Combine(u.Dir, "gt-CS-.vcf"))
                u.Click(cs.Run_Procs)
                ' Keeps the last cell of the #CHROM line and of every record, which is the new
                ' consensus column.
                Dim lines = File.ReadAllLines(Path.Combine(u.Dir, "gt-CS-.vcf")).SkipWhile(Function(l) l.StartsWith("##")).Select(Function(l) l.Split(CChar(vbTab)).Last())
                ' S1 and S2: the first genotype on a tie, the one present where S2 is missing, none on the scaffold or without GT.
                Assert.Equal({"CS_12", "0/0", "0/0", "0/1", "1/1", ".", "."}, lines)
                ' A second run writes the VCF and its summary again, each into its own file, with one description.
                u.Click(cs.Run_Procs)
                ' A rerun must leave exactly one consensus description in the rewritten VCF.
                Assert.Single(File.ReadAllLines(Path.Combine(u.Dir, "gt-CS-.vcf")), Function(l) l.StartsWith("## Accession consensus name"))
                ' The summary goes to a separate file, named after the output plus -EFF.txt.
                Assert.StartsWith("Effectifs", File.ReadAllLines(Path.Combine(u.Dir, "gt-CS--EFF.txt")).First())
                ' Consensus 2 deleted, the row of consensus 3 edits slot 3.
                For n = 2 To 3
                    cs.Cs_Ajout.PerformClick()
                    u.Pump(100)
                    u.Choose("S1", "S2")
                Next
                cs.DataGrid_1.CurrentCell = cs.DataGrid_1.Rows(1).Cells(0)
                cs.Cs_Suppr.PerformClick()
                ' Moving the current cell to row 0 and back makes row 1 a fresh selection, even if
                ' the delete already left it current.
                cs.DataGrid_1.CurrentCell = cs.DataGrid_1.Rows(0).Cells(0)
                cs.DataGrid_1.CurrentCell = cs.DataGrid_1.Rows(1).Cells(0)
                cs.Cs_Edit.PerformClick()
                u.Pump(100)
                u.Main.MdiChildren.OfType(Of Choix_Individus_Cs)().First(Function(f) f.Visible).Cs_Name.Text = "CS_3"
                u.Choose("S1", "S2")
                u.Click(cs.Run_Procs)
                ' Nine fixed columns plus S1–S3 make 12. After them come only CS_12 and the edited
                ' consensus, so the deleted one writes no column.
                Assert.Equal({"CS_12", "CS_3"}, File.ReadAllLines(Path.Combine(u.Dir, "gt-CS-.vcf")).First(Function(l) l.StartsWith("#CHROM")).Split(CChar(vbTab)).Skip(12))
            End Sub)
    End Sub

    <Fact>
    Sub PairsComparisonCountsIdenticalPartialAndMissingSites()
        Ui.Run(
            Sub(u)
                u.Open(u.Main.Acc_Comparison, u.Write("gt.vcf", GtVcf))
                Dim ac = u.Forms.Acc_Compare
                ac.Cs_Ajout.PerformClick()
                u.Pump(100)
                u.Choose("S1", "S2")
                u.Click(ac.Output_File, Path.Combine(u.Dir, "gt-AccPairs.txt"))
                ' The output's last line holds the S1/S2 pair.
                u.Click(ac.Run_Procs)
                ' S1/S2: 0/0-0/1 partial, 0/0-0/0 and 1/1-1/1 identical, S2 missing once.
                Assert.Equal(Tabs("S1", "1", "S2", "2", "0", "0", "1", "2", "1", "0", "0"), File.ReadAllLines(Path.Combine(u.Dir, "gt-AccPairs.txt")).Last())
                ' Another file drops the pairs; its scaffold record is not compared.
                u.Click(ac.Input_File, u.Write("gt2.vcf", GtVcf, Tabs("scaffold_1", "100", ".", "A", "G", "50", "PASS", ".", "GT", "0/0", "1/1", "0/0")))
                ' Loading another input file empties the pair grid, so the pair has to be chosen
                ' again.
                Assert.Equal(0, ac.DataGrid_1.RowCount)
                ac.Cs_Ajout.PerformClick()
                u.Pump(100)
                u.Choose("S1", "S2")
                u.Click(ac.Output_File, Path.Combine(u.Dir, "gt2-AccPairs.txt"))
                u.Click(ac.Run_Procs)
                ' The result equals the first run's, so the scaffold record, 0/0 against 1/1, was
                ' not counted.
                Assert.Equal(Tabs("S1", "1", "S2", "2", "0", "0", "1", "2", "1", "0", "0"), File.ReadAllLines(Path.Combine(u.Dir, "gt2-AccPairs.txt")).Last())
            End Sub)
    End Sub

    <Fact>
    Sub CleanConsensusCutsRowsToTheHeaderColumns()
        Ui.Run(
            Sub(u)
                Dim hdr = Tabs("#CHROM", "POS", "ID", "REF", "ALT", "QUAL", "FILTER", "INFO", "FORMAT", "S1", "CS1")
                u.Open(u.Main.CleanVCFConsensusFile, u.Write("cons.vcf", "##fileformat=VCFv4.2", hdr,
                                                            Tabs("chr01", "100", ".", "A", "G", "50", "PASS", ".", "GT", "0/1", "0/1", "1/1", "x"),
                                                            Tabs("chr01", "200", ".", "A", "G", "50", "PASS", ".", "GT", "0/0", "0/0")))
                Dim cc = u.Forms.Clean_Cons
                u.Click(cc.Output_File, Path.Combine(u.Dir, "clean.vcf"))
                u.Click(cc.Run_Procs)
                ' The header has 11 columns. The record at 100 had 13 cells and is cut to 11; the
                ' record at 200 already fits and is written unchanged.
                Assert.Equal({"##fileformat=VCFv4.2", hdr, Tabs("chr01", "100", ".", "A", "G", "50", "PASS", ".", "GT", "0/1", "0/1"), Tabs("chr01", "200", ".", "A", "G", "50", "PASS", ".", "GT", "0/0", "0/0")},
                             File.ReadAllLines(Path.Combine(u.Dir, "clean.vcf")))
            End Sub)
    End Sub
End Class
