''' <summary>
''' Drives the program's VCF and ploidy tools end to end through their forms, as a user would. Each
''' test writes small input files into its own temp folder with u.Write. It then opens a tool from
''' the main menu with u.Open, which queues the paths that the tool's file dialogs take. Next it
''' clicks the form's buttons and compares the written file with the expected lines. Message boxes
''' are captured in u.Messages, so tests can check both a rejected input and the final summary.
''' Steps within a test build on the form state that earlier steps left, such as chosen accessions
''' or selected files.
''' </summary>
Public Class ToolsTests
    ''' <summary>
    ''' Header-only VCF with samples S1, S2 and S3. Its two lines are joined by LF, so passing it as
    ''' the first line to u.Write gives a whole file to which Row records are appended.
    ''' </summary>
    Const Vcf = "##fileformat=VCFv4.2" & vbLf &
                "#CHROM" & vbTab & "POS" & vbTab & "ID" & vbTab & "REF" & vbTab & "ALT" & vbTab & "QUAL" & vbTab & "FILTER" & vbTab & "INFO" & vbTab & "FORMAT" & vbTab & "S1" & vbTab & "S2" & vbTab & "S3"

    ''' <summary>
    ''' Builds one tab-separated record with fixed ID ".", QUAL 50, FILTER PASS, INFO DP=10 and
    ''' FORMAT GT:AD, then one cell per sample. For example, Row("chr01", 100, "A", "G", "0/1:3,2")
    ''' gives chr01, 100, ., A, G, 50, PASS, DP=10, GT:AD, 0/1:3,2.
    ''' </summary>
    Shared Function Row(chrom As String, pos As Integer, ref As String, alt As String, ParamArray gts As String()) As String
        Return String.Join(vbTab, {chrom, CStr(pos), ".", ref, alt, "50", "PASS", "DP=10", "GT:AD"}.Concat(gts))
    End Function

    <Fact>
    Sub ExtractPositionsWritesChromPosRefAlt()
        ' Ui.Run executes the body on its own STA thread with the main form shown. A timer feeds
        ' queued paths to file dialogs and records message boxes, and an exception raised in any
        ' event handler fails the test once the body returns.
        Ui.Run(
            Sub(u)
                Dim vcf = u.Write("run.vcf", ToolsTests.Vcf, Row("chr01", 100, "A", "G", "0/1:3,2", "0/0:5,0", "1/1:0,4"), Row("chr02", 7, "C", "T,G", "./.:.", "0/2:2,0,3", "0/0:6,0,0"))
                Dim out = Path.Combine(u.Dir, "run_Pos.txt")
                ' The file without a VCF header is queued for the menu's dialog. The test expects
                ' exactly one message, the rejection, and then goes on with the same form.
                u.Open(u.Main.ExtractPositionsAndBasesFromVCFToolStripMenuItem, u.Write("not.vcf", "CHROM"))
                Assert.Contains("Is not identified as a VCF file", u.Messages.Single())
                ' Each Click queues the path that the button's file dialog takes, so input and
                ' output are both chosen before Run_Procs.
                u.Click(u.Forms.VCF_Pos.Input_File, vcf)
                u.Click(u.Forms.VCF_Pos.Output_File, out)
                u.Click(u.Forms.VCF_Pos.Run_Procs)
                ' Only the four locus columns are written under a CHROM POS REF ALT header, one
                ' line per record. A multi-allelic ALT such as T,G is copied unchanged and all
                ' sample columns are dropped.
                Assert.Equal({"CHROM" & vbTab & "POS" & vbTab & "REF" & vbTab & "ALT", "chr01" & vbTab & "100" & vbTab & "A" & vbTab & "G", "chr02" & vbTab & "7" & vbTab & "C" & vbTab & "T,G"}, File.ReadAllLines(out))
                ' The last message reports the number of records written, 2 here.
                Assert.Contains("2 positions", u.Messages.Last())
            End Sub)
    End Sub

    <Fact>
    Sub ExportSnpWritesTheGenotypesOfTheChosenAccessions()
        Ui.Run(
            Sub(u)
                ' The middle record's FORMAT is AD alone, without GT, and S3's last cell is a bare
                ' "1". Both depart from the usual GT:AD shape.
                Dim vcf = u.Write("gt.vcf", ToolsTests.Vcf, Row("chr01", 100, "A", "G", "0/1:3,2", "0/0:5,0", "1/1:0,4"),
                                  String.Join(vbTab, {"chr01", "150", ".", "A", "C", "50", "PASS", ".", "AD", "3,0", "2,2", "0,5"}),
                                  Row("chr02", 7, "C", "T,G", "./.:.", "0/2:2,0,3", "1"))
                Dim out = Path.Combine(u.Dir, "gt_SNP.txt")
                u.Open(u.Main.Export_SNP, u.Write("not.vcf", "CHROM"))
                Assert.Contains("Is not identified as a VCF file", u.Messages.Single())
                u.Click(u.Forms.SNP_TXT.Input_File, vcf)
                ' Select_Ind opens the accessions chooser, and the pump gives it time to appear
                ' among the main form's MDI children, where Choose looks for it.
                u.Forms.SNP_TXT.Select_Ind.PerformClick()
                u.Pump(200)
                u.Choose("S1", "S3")
                ' Ind_Sel shows the chosen count over the total: S1 and S3 of three samples give
                ' 2/3.
                Assert.Equal("2/3", u.Forms.SNP_TXT.Ind_Sel.Text)
                u.Click(u.Forms.SNP_TXT.Output_File, out)
                u.Click(u.Forms.SNP_TXT.Run_Procs)
                ' Each sample cell is cut to its first colon field, so ./.:. becomes ./. and the
                ' bare 1 stays 1. chr01:150, whose FORMAT lacks GT, is absent from the output.
                Assert.Equal({"CHROM" & vbTab & "POS" & vbTab & "REF" & vbTab & "ALT" & vbTab & "S1" & vbTab & "S3",
                              "chr01" & vbTab & "100" & vbTab & "A" & vbTab & "G" & vbTab & "0/1" & vbTab & "1/1",
                              "chr02" & vbTab & "7" & vbTab & "C" & vbTab & "T,G" & vbTab & "./." & vbTab & "1"}, File.ReadAllLines(out))
            End Sub)
    End Sub

    ''' <summary>
    ''' Joins cells with tabs; used for header and record lines in the TSV, filter and merge tests.
    ''' </summary>
    Shared Function Tabs(ParamArray cells As String()) As String
        Return String.Join(vbTab, cells)
    End Function

    <Fact>
    Sub ConvertTsvWritesAVcfWithTheCountsOfTheMainBasesAsAd()
        Ui.Run(
            Sub(u)
                ' Columns are Chrom and Pos, then A, C, G and T read counts for each sample, named
                ' sample_base. The part before the underscore becomes the VCF sample column.
                Dim tsv = u.Write("c.tsv", Tabs("Chrom", "Pos", "S1_A", "S1_C", "S1_G", "S1_T", "S2_A", "S2_C", "S2_G", "S2_T"),
                                  Tabs("chr01", "100", "5", "0", "3", "0", "4", "0", "2", "0"),
                                  Tabs("chr01", "200", "0", "6", "0", "2", "0", "5", "1", "0"))
                u.Open(u.Main.ConvertTSV_VCF, tsv)
                u.Click(u.Forms.Convert_TSV_to_VCF.FichVCF, Path.Combine(u.Dir, "c.vcf"))
                u.Click(u.Forms.Convert_TSV_to_VCF.Lancer)
                Dim lines = File.ReadAllLines(Path.Combine(u.Dir, "c.vcf"))
                ' Index 8 means eight meta lines come before the #CHROM header, and records start
                ' at index 9. At 200 the totals are C 11, T 2, G 1 and A 0, so S1's AD is 6,2,0.
                ' At 100, C and T have no reads and are left out of ALT. DP is 14 at both sites: 8
                ' reads from S1 plus 6 from S2.
                Assert.Equal(Tabs("#CHROM", "POS", "ID", "REF", "ALT", "QUAL", "FILTER", "INFO", "FORMAT", "S1", "S2"), lines(8))
                ' REF is the most read base, ALT the others by decreasing count.
                Assert.Equal({Tabs("chr01", "100", ".", "A", "G", ".", ".", "NS=2;DP=14", "AD", "5,3", "4,2"),
                              Tabs("chr01", "200", ".", "C", "T,G", ".", ".", "NS=2;DP=14", "AD", "6,2,0", "5,0,1")}, lines.Skip(9))
            End Sub)
    End Sub

    ''' <summary>
    ''' Five records, one per filter case: a SNP at 100; an AT&gt;A indel at 200; a star ALT at 300
    ''' with three-value ADs and S2 ".:."; a star ALT at 350 where S1's AD lacks the star count and
    ''' S2 has no AD; and a SNP on scaffold_3.
    ''' </summary>
    Const FilterVcf = "##fileformat=VCFv4.2" & vbLf &
        "#CHROM" & vbTab & "POS" & vbTab & "ID" & vbTab & "REF" & vbTab & "ALT" & vbTab & "QUAL" & vbTab & "FILTER" & vbTab & "INFO" & vbTab & "FORMAT" & vbTab & "S1" & vbTab & "S2" & vbTab & "S3" & vbLf &
        "chr01" & vbTab & "100" & vbTab & "." & vbTab & "A" & vbTab & "G" & vbTab & "50" & vbTab & "PASS" & vbTab & "NS=3;DP=30" & vbTab & "GT:AD" & vbTab & "0/1:5,5" & vbTab & "0/0:8,0" & vbTab & "1/1:0,7" & vbLf &
        "chr01" & vbTab & "200" & vbTab & "." & vbTab & "AT" & vbTab & "A" & vbTab & "50" & vbTab & "PASS" & vbTab & "NS=3;DP=30" & vbTab & "GT:AD" & vbTab & "0/1:5,5" & vbTab & "0/0:8,0" & vbTab & "1/1:0,7" & vbLf &
        "chr01" & vbTab & "300" & vbTab & "." & vbTab & "C" & vbTab & "T,*" & vbTab & "50" & vbTab & "PASS" & vbTab & "NS=3;DP=30" & vbTab & "GT:AD" & vbTab & "0/1:5,5,0" & vbTab & ".:." & vbTab & "1/1:0,7,0" & vbLf &
        "chr01" & vbTab & "350" & vbTab & "." & vbTab & "C" & vbTab & "T,*" & vbTab & "50" & vbTab & "PASS" & vbTab & "NS=3;DP=30" & vbTab & "GT:AD" & vbTab & "0/1:5,5" & vbTab & "./." & vbTab & "1/1:0,7,0" & vbLf &
        "scaffold_3" & vbTab & "400" & vbTab & "." & vbTab & "G" & vbTab & "A" & vbTab & "50" & vbTab & "PASS" & vbTab & "NS=3;DP=30" & vbTab & "GT:AD" & vbTab & "0/1:5,5" & vbTab & "0/0:8,0" & vbTab & "1/1:0,7"

    <Fact>
    Sub FilterKeepsSnpSitesRenamesScaffoldsAndSetsStarAllelesMissing()
        Ui.Run(
            Sub(u)
                u.Open(u.Main.FilterVCFToSNPUnits, u.Write("f.vcf", FilterVcf))
                Dim fl = u.Forms.Filter_VCF_to_SNPVCF
                ' Both options are set on the form before Lancer runs the filter.
                fl.Incl_Scafold.Checked = True
                fl.Star_Missing.Checked = True
                u.Click(fl.FichVCF, Path.Combine(u.Dir, "f_SNP.vcf"))
                u.Click(fl.Lancer)
                ' The indel at 200 is dropped, the star ALT is removed (S2, whose AD is "." or absent, stays
                ' missing; an AD without the star's count is kept), and scaffold_3 becomes chr03.
                Assert.Equal({Tabs("chr01", "100", ".", "A", "G", "50", "PASS", "NS=3;DP=30", "GT:AD", "0/1:5,5", "0/0:8,0", "1/1:0,7"),
                              Tabs("chr01", "300", ".", "C", "T", "50", "PASS", "NS=3;DP=30", "GT:AD", "0/1:5,5", ".:.", "1/1:0,7"),
                              Tabs("chr01", "350", ".", "C", "T", "50", "PASS", "NS=3;DP=30", "GT:AD", "0/1:5,5", "./.", "1/1:0,7"),
                              Tabs("chr03", "400", ".", "G", "A", "50", "PASS", "NS=3;DP=30", "GT:AD", "0/1:5,5", "0/0:8,0", "1/1:0,7")},
                             File.ReadAllLines(Path.Combine(u.Dir, "f_SNP.vcf")).Skip(2))
            End Sub)
    End Sub

    <Fact>
    Sub FilterExtractsTheChosenAccessionsIntoTheTsvFolder()
        Ui.Run(
            Sub(u)
                ' At chr01:450 the chosen S3 is missing without AD, at chr01:500 with AD ".".
                u.Open(u.Main.FilterVCFToSNPUnits, u.Write("f.vcf", FilterVcf, Tabs("chr01", "450", ".", "A", "G", "50", "PASS", "NS=3;DP=30", "GT:AD", "0/1:5,5", "0/0:8,0", "./."),
                                                          Tabs("chr01", "500", ".", "A", "G", "50", "PASS", "NS=3;DP=30", "GT:AD", "0/1:5,5", "0/0:8,0", "./.:.")))
                Dim fl = u.Forms.Filter_VCF_to_SNPVCF
                fl.Select_Ind.PerformClick()
                u.Pump(200)
                ' The caller waits, disabled, while its accessions are chosen.
                Assert.False(fl.Enabled)
                ' Choose clears the list, selects the named items, moves them and validates.
                ' Validation gives control back to the filter form.
                u.Choose("S1", "S3")
                Assert.True(fl.Enabled)
                ' The export writes into this folder a file named ACC- plus the chosen name,
                ' ACC-acc.tsv here, so the folder must exist first.
                Dim tsvDir = Path.Combine(u.Dir, "tsv")
                Directory.CreateDirectory(tsvDir)
                u.Click(fl.FichTSV, Path.Combine(tsvDir, "acc.tsv"))
                u.Click(fl.Extract_ACC)
                Dim acc = File.ReadAllLines(Path.Combine(tsvDir, "ACC-acc.tsv"))
                ' Each chosen accession keeps its column and gains four count columns named
                ' accession-A to accession-T.
                Assert.Equal(Tabs("#CHROM", "POS", "ID", "REF", "ALT", "QUAL", "FILTER", "INFO", "FORMAT", "S1", "S1-A", "S1-C", "S1-G", "S1-T", "S3", "S3-A", "S3-C", "S3-G", "S3-T"), acc(0))
                ' The sample cell keeps only the AD. S1's 5,5 on A>G gives A 5 and G 5, and S3's
                ' 0,7 gives G 7. INFO is recomputed over the chosen accessions: NS=2 and DP = 10 +
                ' 7 = 17.
                Assert.Equal(Tabs("chr01", "100", ".", "A", "G", "50", "PASS", "NS=2;DP=17", "GT:AD", "5,5", "5", "0", "5", "0", "0,7", "0", "0", "7", "0"), acc(1))
                ' At 500, S3's AD "." leaves the cell "." with zero counts, so NS and DP cover S1
                ' alone: 1 and 10.
                Assert.Equal(Tabs("chr01", "500", ".", "A", "G", "50", "PASS", "NS=1;DP=10", "GT:AD", "5,5", "5", "0", "5", "0", ".", "0", "0", "0", "0"), acc.Last())
                ' At 450, where S3 has no AD at all, the row comes out the same as at 500.
                Assert.Contains(Tabs("chr01", "450", ".", "A", "G", "50", "PASS", "NS=1;DP=10", "GT:AD", "5,5", "5", "0", "5", "0", ".", "0", "0", "0", "0"), acc)
                ' A filter run after the export writes each header line once.
                u.Click(fl.FichTSV, Path.Combine(tsvDir, "acc.tsv"))
                ' The output path is the name the form put in FichVCFname, joined to the test
                ' folder.
                Dim snp = Path.Combine(u.Dir, fl.FichVCFname.Text)
                u.Click(fl.Lancer)
                Assert.Single(File.ReadAllLines(snp), Function(l) l.StartsWith("##fileformat"))
                ' An export after that run writes the #CHROM header only.
                u.Click(fl.FichTSV, Path.Combine(tsvDir, "acc2.tsv"))
                u.Click(fl.Extract_ACC)
                ' The second export matches the first line for line.
                Assert.Equal(acc, File.ReadAllLines(Path.Combine(tsvDir, "ACC-acc2.tsv")))
                ' The accessions dialog opens again after VCF Stats has read a VCF of 4 accessions.
                u.Open(u.Main.VCFStats, StatsTests.StatsVcf(u))
                fl.Select_Ind.PerformClick()
                u.Pump(200)
                ' Only the filter form's return to enabled is asserted here, not which accessions
                ' the chooser lists.
                u.Choose("S4")
                Assert.True(fl.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub MergeVcfMergesSharedSitesUpToTheLastRecord()
        Ui.Run(
            Sub(u)
                Dim hdr = Tabs("#CHROM", "POS", "ID", "REF", "ALT", "QUAL", "FILTER", "INFO", "FORMAT")
                ' v1 holds S1 and S2 and a multi-allelic C,A at chr01:300. v2 holds S3, shares
                ' chr01:100, chr01:300 and chr02:100 with v1, and adds chr01:250 and chr02:410,
                ' which lies past v1's last record.
                Dim v1 = u.Write("a.vcf", "##fileformat=VCFv4.2", hdr & vbTab & "S1" & vbTab & "S2",
                    Tabs("chr01", "100", ".", "A", "G", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "0/1:5,5", "0/0:8,0"),
                    Tabs("chr01", "200", ".", "C", "T", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "0/1:5,5", "1/1:0,8"),
                    Tabs("chr01", "300", ".", "G", "C,A", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "0/1:6,0,0", "0/2:4,0,4"),
                    Tabs("chr02", "100", ".", "G", "A", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "0/0:6,0", "0/1:4,4"))
                Dim v2 = u.Write("b.vcf", "##fileformat=VCFv4.2", hdr & vbTab & "S3",
                    Tabs("chr01", "100", ".", "A", "T", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "1/1:0,7"),
                    Tabs("chr01", "250", ".", "C", "T", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "0/1:3,3"),
                    Tabs("chr01", "300", ".", "G", "A", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "1/1:0,9"),
                    Tabs("chr02", "100", ".", "G", "A", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "1/1:0,9"),
                    Tabs("chr02", "410", ".", "C", "T", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "0/1:3,3"))
                ' Open takes v1 as file #1 through the menu's dialog; file #2 and the output come
                ' through the form's buttons.
                u.Open(u.Main.VCF_MergeFiles, v1)
                Dim f = u.Forms.VCF_Merge
                u.Click(f.Input_File_2, v2)
                u.Click(f.FichVCF, Path.Combine(u.Dir, "m.vcf"))
                u.Click(f.Run_Procs)
                ' The ID column names the source files: 1-2 for both, 1 or 2 for one. The samples
                ' of a file lacking a site get ".:.". At 300, S2's 0/2:4,0,4 is recoded 0/1:4,4
                ' once C drops out.
                Dim lines = File.ReadAllLines(Path.Combine(u.Dir, "m.vcf"))
                ' Index 3 is the #CHROM line, and each sample is suffixed with its file number.
                Assert.Equal(Tabs(hdr, "S1-#1", "S2-#1", "S3-#2"), lines(3))
                ' File #2's T becomes the second ALT, so its 1/1 is recoded 2/2. C at 300 has no reads: it is dropped, and
                ' S1's call of it is missing.
                Assert.Equal({Tabs("chr01", "100", "1-2", "A", "G,T", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "0/1:5,5,0", "0/0:8,0,0", "2/2:0,0,7"),
                              Tabs("chr01", "200", "1", "C", "T", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "0/1:5,5", "1/1:0,8", ".:."),
                              Tabs("chr01", "250", "2", "C", "T", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", ".:.", ".:.", "0/1:3,3"),
                              Tabs("chr01", "300", "1-2", "G", "A", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "./.:6,0", "0/1:4,4", "1/1:0,9"),
                              Tabs("chr02", "100", "1-2", "G", "A", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "0/0:6,0", "0/1:4,4", "1/1:0,9"),
                              Tabs("chr02", "410", "2", "C", "T", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", ".:.", ".:.", "0/1:3,3")}, lines.Skip(4))
                ' The log is named after both inputs' base names, Merge-a-b.log.
                Dim log = File.ReadAllLines(Path.Combine(u.Dir, "Merge-a-b.log"))
                ' Three positions are common: chr01:100, chr01:300 and chr02:100.
                Assert.Contains("Common Positions between file #1 and file #2=" & vbTab & "3", log)
                Assert.Contains(log, Function(l) l.StartsWith("Merged File = ") AndAlso l.EndsWith("m.vcf"))
                Assert.Contains(log, Function(l) l.StartsWith("Merge option: All sites"))
                ' Swapped, the tail of file #1 is kept.
                u.Click(f.Input_File_1, v2)
                u.Click(f.Input_File_2, v1)
                u.Click(f.FichVCF, Path.Combine(u.Dir, "m2.vcf"))
                u.Click(f.Run_Procs)
                ' With v2 as file #1, chr02:410 now comes from file #1 and gets ID 1.
                Assert.StartsWith(Tabs("chr02", "410", "1"), File.ReadAllLines(Path.Combine(u.Dir, "m2.vcf")).Last())
                ' Sample columns follow file order: S3 from file #1, then S1 and S2.
                Assert.Contains(Tabs("chr01", "300", "1-2", "G", "A", "50", "PASS", "QD=20;SOR=0.5", "GT:AD", "1/1:0,9", "./.:6,0", "0/1:4,4"), File.ReadAllLines(Path.Combine(u.Dir, "m2.vcf")))
            End Sub)
    End Sub

    <Fact>
    Sub MergePlcKeepsTheLongerChromosomeAndBothFilesAccessions()
        Ui.Run(
            Sub(u)
                ' Each file has four ## lines, then per chromosome a CHR line with index, name and
                ' two numbers, followed by Acc lines with index, accession and a number.
                Dim p1 = u.Write("p1.plc", "## d", "## Ploidy configuration file for SNP calling", "## x", "## Ploidy configuration description:",
                                 Tabs("CHR", "1", "chr01", "100", "1000"), Tabs("Acc", "1", "S1", "2"), Tabs("CHR", "2", "chr02", "100", "800"), Tabs("Acc", "1", "S1", "2"))
                Dim p2 = u.Write("p2.plc", "## d", "## Ploidy configuration file for SNP calling", "## y", "## Ploidy configuration description:",
                                 Tabs("CHR", "1", "chr01", "100", "900"), Tabs("Acc", "1", "S2", "3"), Tabs("CHR", "2", "chr02", "100", "1200"), Tabs("Acc", "1", "S2", "3"))
                u.Open(u.Main.plc_MergeFiles, p1)
                u.Click(u.Forms.plc_Merge.Input_File_2, p2)
                u.Click(u.Forms.plc_Merge.FichVCF, Path.Combine(u.Dir, "m.plc"))
                u.Click(u.Forms.plc_Merge.Run_Procs)
                ' For each chromosome the CHR line with the larger last field is kept, 1000 from
                ' p1 and 1200 from p2. The Acc lines of p1 and then p2 are renumbered 1 and 2, and
                ' leading # lines are skipped.
                Assert.Equal({Tabs("CHR", "1", "chr01", "100", "1000"), Tabs("Acc", "1", "S1", "2"), Tabs("Acc", "2", "S2", "3"),
                              Tabs("CHR", "2", "chr02", "100", "1200"), Tabs("Acc", "1", "S1", "2"), Tabs("Acc", "2", "S2", "3")},
                             File.ReadAllLines(Path.Combine(u.Dir, "m.plc")).SkipWhile(Function(l) l.StartsWith("#")))
                ' Chromosomes in another order: the merge stops, says so last and leaves no output.
                Dim p3 = u.Write("p3.plc", "## d", "## Ploidy configuration file for SNP calling", "## y", "## Ploidy configuration description:",
                                 Tabs("CHR", "2", "chr02", "100", "1200"), Tabs("Acc", "1", "S2", "3"), Tabs("CHR", "1", "chr01", "100", "900"), Tabs("Acc", "1", "S2", "3"))
                ' p3 lists chr02 before chr01, the reverse of p1's order.
                u.Click(u.Forms.plc_Merge.Input_File_2, p3)
                u.Click(u.Forms.plc_Merge.FichVCF, Path.Combine(u.Dir, "m3.plc"))
                u.Click(u.Forms.plc_Merge.Run_Procs)
                Assert.Contains("not in the same order", u.Messages.Last())
                Assert.False(File.Exists(Path.Combine(u.Dir, "m3.plc")))
            End Sub)
    End Sub
End Class
