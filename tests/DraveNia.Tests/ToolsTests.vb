Public Class ToolsTests
    Const Vcf = "##fileformat=VCFv4.2" & vbLf &
                "#CHROM" & vbTab & "POS" & vbTab & "ID" & vbTab & "REF" & vbTab & "ALT" & vbTab & "QUAL" & vbTab & "FILTER" & vbTab & "INFO" & vbTab & "FORMAT" & vbTab & "S1" & vbTab & "S2" & vbTab & "S3"

    Shared Function Row(chrom As String, pos As Integer, ref As String, alt As String, ParamArray gts As String()) As String
        Return String.Join(vbTab, {chrom, CStr(pos), ".", ref, alt, "50", "PASS", "DP=10", "GT:AD"}.Concat(gts))
    End Function

    <Fact>
    Sub ExtractPositionsWritesChromPosRefAlt()
        Ui.Run(
            Sub(u)
                Dim vcf = u.Write("run.vcf", ToolsTests.Vcf, Row("chr01", 100, "A", "G", "0/1:3,2", "0/0:5,0", "1/1:0,4"), Row("chr02", 7, "C", "T,G", "./.:.", "0/2:2,0,3", "0/0:6,0,0"))
                Dim out = Path.Combine(u.Dir, "run_Pos.txt")
                u.Open(u.Main.ExtractPositionsAndBasesFromVCFToolStripMenuItem, vcf)
                u.Click(u.Forms.VCF_Pos.Output_File, out)
                u.Click(u.Forms.VCF_Pos.Run_Procs)
                Assert.Equal({"CHROM" & vbTab & "POS" & vbTab & "REF" & vbTab & "ALT", "chr01" & vbTab & "100" & vbTab & "A" & vbTab & "G", "chr02" & vbTab & "7" & vbTab & "C" & vbTab & "T,G"}, File.ReadAllLines(out))
                Assert.Contains("2 positions", u.Messages.Last())
            End Sub)
    End Sub

    <Fact>
    Sub ExportSnpWritesTheGenotypesOfTheChosenAccessions()
        Ui.Run(
            Sub(u)
                Dim vcf = u.Write("gt.vcf", ToolsTests.Vcf, Row("chr01", 100, "A", "G", "0/1:3,2", "0/0:5,0", "1/1:0,4"),
                                  String.Join(vbTab, {"chr01", "150", ".", "A", "C", "50", "PASS", ".", "AD", "3,0", "2,2", "0,5"}),
                                  Row("chr02", 7, "C", "T,G", "./.:.", "0/2:2,0,3", "1"))
                Dim out = Path.Combine(u.Dir, "gt_SNP.txt")
                u.Open(u.Main.Export_SNP, vcf)
                u.Forms.SNP_TXT.Select_Ind.PerformClick()
                u.Pump(200)
                u.Choose("S1", "S3")
                Assert.Equal("2/3", u.Forms.SNP_TXT.Ind_Sel.Text)
                u.Click(u.Forms.SNP_TXT.Output_File, out)
                u.Click(u.Forms.SNP_TXT.Run_Procs)
                Assert.Equal({"CHROM" & vbTab & "POS" & vbTab & "REF" & vbTab & "ALT" & vbTab & "S1" & vbTab & "S3",
                              "chr01" & vbTab & "100" & vbTab & "A" & vbTab & "G" & vbTab & "0/1" & vbTab & "1/1",
                              "chr02" & vbTab & "7" & vbTab & "C" & vbTab & "T,G" & vbTab & "./." & vbTab & "1"}, File.ReadAllLines(out))
            End Sub)
    End Sub
End Class
