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
End Class
