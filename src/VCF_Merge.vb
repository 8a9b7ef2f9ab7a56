' Merges two VCF files position by position into a third VCF file and writes a log of counts.
' Input_File_Click stores each chosen input, and once both are set Verif_Fich checks their first
' lines before enabling the options and output buttons. FichVCF_Click names the output, and
' Run_Procs_Click then reads both inputs in step, filters by chromosome and INFO thresholds, and
' writes the header, the rows and the log. The Fich/Repert fields and the threshold fields carry
' state between these handlers. Option Compare Text makes every string = and <> here
' case-insensitive, so header tags, FORMAT keys, chromosome names and REF alleles match whatever
' their case.
Option Compare Text
Friend Class VCF_Merge
    ''' <summary>
    ''' Fich1 and Fich2 hold the input file names and Repert1/Repert2 their folders; every open
    ''' builds the path as folder &amp; "\" &amp; name.
    ''' </summary>
    Dim Fich1 As String
    Dim Fich2 As String
    ''' <summary>
    ''' Output file name; FichVCF_Click first builds a default from both input names, then takes the
    ''' name chosen in the dialog.
    ''' </summary>
    Dim Fich3 As String
    Dim NFich As String
    Dim Repert1 As String
    Dim Repert2 As String
    Dim Repert3 As String
    ''' <summary>
    ''' Log file name, rebuilt from both input names at the start of each run and written into
    ''' Repert3 beside the merged file.
    ''' </summary>
    Dim FichLog As String
    Dim Num_Fich As Integer
    ''' <summary>
    ''' Stays True until the first Shown event, so the file #1 picker opens once and only on first
    ''' display.
    ''' </summary>
    Dim Init As Boolean = True
    Dim Suite As Boolean
    Dim Index_Ident As Short
    Dim T_I_Sin_L As T_SIndividus
    Dim NInd_Sel As Integer
    Dim NIind_Name() As String
    Dim Ni_M As Long
    Dim Ni_MAll As Long
    Dim Nb_Class As Short
    Dim Pl_Step As Single
    Dim NB_Distr_Dp As Byte
    Dim NB_Distr_Pl As Byte
    Dim W As Integer
    Dim WS As Integer
    Dim T_Si As Boolean
    Dim T_Ss As Boolean
    Dim SI As Long
    Dim SS As Long
    ''' <summary>
    ''' AF is a percentage cut-off used by Tri_All; FS, MQ, QD and SOR are the INFO thresholds
    ''' copied from the text boxes when a run starts.
    ''' </summary>
    Dim AF As Short
    Dim FS As Short
    Dim MQ As Short
    Dim QD As Short
    Dim SOR As Short
    ''' <summary>
    ''' Reads only the first line of each input and requires the VCF fileformat tag on both. The
    ''' controls are disabled first, so a failed check leaves them disabled until a new file is
    ''' picked.
    ''' </summary>
    Private Sub Verif_Fich()
        Dim Num As Integer
        Dim Chaine1 As String
        Dim Chaine2 As String
        GB_CommonOpt.Enabled = False
        FichVCF.Enabled = False
        Run_Procs.Enabled = False
        ' The file number from FreeFile is released by FileClose before the second file is opened,
        ' so the same number can come back.
        Num = FreeFile()
        FileOpen(Num, Repert1 & "\" & Fich1, OpenMode.Input)
        ' An empty file yields "", which then fails the 17-character prefix test below.
        If EOF(Num) Then Chaine1 = "" Else Chaine1 = LineInput(Num)
        FileClose(Num)
        Num = FreeFile()
        FileOpen(Num, Repert2 & "\" & Fich2, OpenMode.Input)
        If EOF(Num) Then Chaine2 = "" Else Chaine2 = LineInput(Num)
        FileClose(Num)
        ' Only the first 17 characters are compared, so "##fileformat=VCFv4.2" and any other VCF
        ' version pass.
        If Strings.Left(Chaine1, 17) <> "##fileformat=VCFv" Then
            Title = "Procedure aborted !"
            Msg = "1st file: " & Repert1 & "\" & Fich1 & vbCrLf
            Msg = Msg & "Is not identified as a VCF file..." & vbCrLf
            Msg = Msg & "Please, select a correct file..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Return
        End If
        If Strings.Left(Chaine2, 17) <> "##fileformat=VCFv" Then
            Title = "Procedure aborted !"
            Msg = "2nd file: " & Repert2 & "\" & Fich2 & vbCrLf
            Msg = Msg & "Is not identified as a VCF file..." & vbCrLf
            Msg = Msg & "Please, select a correct file..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Return
        End If
        FichVCF.Enabled = True
        GB_CommonOpt.Enabled = True
        ' The run button stays off until an output file has also been chosen with FichVCF.
        If FichVCFname.Text = "No selected file..." Then Return
        Run_Procs.Enabled = True
    End Sub
    ''' <summary>
    ''' Orders allele indices by descending count into Ord, drops the weakest alleles below AF
    ''' percent of ADL, then returns the kept counts in ADN (sorted) and a copy in original order in
    ''' ADNs. Max must be the largest value in ADN, and UBound(ADN) must equal NbA - 1.
    ''' </summary>
    Private Sub Tri_All(ByRef ADN() As Integer, ByRef ADNs() As Integer, ByVal Max As Integer, ByRef Ord() As Short, ByRef NbA As Byte, ByRef ADL As Integer)
        Dim ADNt() As Integer
        Dim I As Integer
        Dim J As Integer
        Dim L As Integer = 100000000
        Dim M As Integer = -1000
        J = 0
        Dim NbA_Init As Integer = NbA
        ' Each pass collects every index whose count equals Max, in index order, and finds the
        ' next lower count in M; L and Max then step down. Example: ADN={5,12,5}, Max=12 gives
        ' Ord={1,0,2}.
        While J < NbA
            For I = 0 To NbA - 1
                If ADN(I) < L And ADN(I) = Max Then
                    Ord(J) = I
                    J = J + 1
                ElseIf ADN(I) < Max And ADN(I) > M Then
                    M = ADN(I)
                End If
            Next I
            L = Max
            Max = M
            M = -1000
        End While
        ' Walks from the lowest count upward and stops at the first allele that has reads and a
        ' share of at least AF; Ord(0) is never dropped. ADL shrinks as alleles go, so later
        ' shares use the reduced total. Example: ADN={5,12,5}, ADL=22, AF=25: index 2 has 22.7%
        ' and is dropped (ADL=17); index 0 has 29.4% and stops the loop.
        For I = UBound(ADN) To 1 Step -1
            If Not (ADN(Ord(I)) = 0 Or (ADN(Ord(I)) / ADL) * 100 < AF) Then Exit For
            ADL = ADL - ADN(Ord(I))
            ADN(Ord(I)) = 0
            NbA = NbA - 1
        Next I
        ' ADNs keeps the counts in their original order, with dropped alleles set to 0, e.g.
        ' {5,12,0}.
        ReDim ADNs(NbA_Init - 1)
        For I = 0 To NbA_Init - 1
            ADNs(I) = ADN(I)
        Next
        ' ADN is replaced by the surviving counts in Ord order, e.g. {12,5}, so its length becomes
        ' the reduced NbA.
        ReDim ADNt(0 To NbA - 1)
        For I = 0 To NbA - 1
            ADNt(I) = ADN(Ord(I))
        Next I
        ADN = ADNt
    End Sub
    ''' <summary>
    ''' The next line of a file, or "" with Fin set when no line is left: the pending line read
    ''' ahead is still merged after the last LineInput has reached the end of the file.
    ''' </summary>
    Private Function Lire(ByVal F As Integer, ByRef Fin As Boolean) As String
        If EOF(F) Then Fin = True : Return ""
        Return LineInput(F)
    End Function
    ''' <summary>
    ''' Runs the merge: copies both headers, then reads one record from each file per round. Each
    ''' round either skips a record, writes one file's record alone, or writes a combined row for a
    ''' position found in both files, until both files end or the chromosome order breaks.
    ''' </summary>
    Private Sub Run_Procs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_Procs.Click
        Dim D As String
        Dim Chaine As String
        Dim New_AD_St() As String
        Dim PL_ST1() As String
        Dim PL_ST2() As String
        Dim Ind_PL As Integer
        Dim Ind_PL2 As Integer
        Dim lADN1() As Integer
        Dim lADN2() As Integer
        Dim lADN() As Integer
        Dim lADNs() As Integer
        Dim AD_StoA(,) As Integer
        Dim AD_StoAS(,) As Integer
        Dim New_Alt() As String
        Dim PL_S() As String
        Dim PL_S2() As String
        Dim Chrom1 As String
        Dim Chrom2 As String
        Dim RECup1 As String
        Dim RECup2 As String
        Dim Fmt_Id1() As Byte
        Dim Fmt_Id2() As Byte
        Dim New_Fmt() As String
        Dim Chaine_H() As String
        Dim Chaine_H2() As String
        Dim New_AdId() As Byte
        Dim New_AdId2() As Byte
        Dim New_GT() As String
        Dim GT_St1() As String
        Dim GT_St2() As String
        Dim Jr As Long
        Dim Chaine_AD() As String
        Dim Chaine_AD2() As String
        Dim Jc As Long
        Dim K As Byte
        Dim PL_Ord As Short
        Dim Nb_Merge_Pos As Long
        Dim NbPc1 As Long
        Dim NbPc2 As Long
        Dim Nb_withdata_Pos1 As Long
        Dim Nb_withdata_Pos2 As Long
        Dim Nb_withdata_Pos As Long
        Dim Nb_Excluded_Pos1 As Long
        Dim Nb_Excluded_Pos2 As Long
        Dim Nb_Rejected_Pos1 As Long
        Dim Nb_Rejected_Pos2 As Long
        Dim Nb_Excluded_Pos_Ref As Long
        Dim Nb_Common_Pos As Long
        Dim NbAT As Byte
        Dim NbAL As Byte
        Dim NbAL2 As Byte
        Dim NbA As Byte
        Dim NbA2 As Byte
        Dim Nb_Fmt As Byte
        Dim NbIndT As Integer
        Dim Nb1 As Integer
        Dim Nb2 As Integer
        Dim Ind_Sel As Short
        Dim FichVCF1 As Integer
        Dim FichVCF2 As Integer
        Dim NumLog As Integer
        Dim FichVCF3 As Integer
        Dim T_FS As Boolean
        Dim T_FS2 As Boolean
        Dim T_MQ As Boolean
        Dim T_MQ2 As Boolean
        Dim T_QD As Boolean
        Dim T_QD2 As Boolean
        Dim T_SOR As Boolean
        Dim T_SOR2 As Boolean
        Dim Pos1 As Long
        Dim Pos2 As Long
        Dim AD_Ord As Short
        Dim IdA_PL As Short
        Dim IdA_PL2 As Short
        Dim I_FS As Short
        Dim I_FS2 As Short
        Dim I_MQ As Short
        Dim I_MQ2 As Short
        Dim I_QD As Short
        Dim I_QD2 As Short
        Dim I_SOR As Short
        Dim I_SOR2 As Short
        Dim Ref_C1 As String
        Dim Ref_C2 As String
        Dim New_ADB1() As Byte
        Dim New_ADB2() As Byte
        Dim Ref_New As String
        Dim ADT As String
        Dim ADT_S1 As String
        Dim Mx1 As Boolean
        Dim T As Boolean
        Dim T2 As Boolean
        Dim New_Chaine() As String
        Dim Chaine1() As String
        Dim Chaine_WS() As String
        Dim Chaine_V() As String
        Dim Chaine_R2() As String
        Dim Chaine2() As String
        Dim Chaine_WS2() As String
        Dim Chaine_V2() As String
        Dim Chaine_R() As String
        Dim Miss_St2 As String
        Dim Miss_St1 As String
        Dim TI As Date
        Dim TF As Date
        Dim Rez As Byte
        Dim Tx1 As String
        Dim Tx2 As String
        Dim Tsom As Double

        ' With every include box unchecked, each record would be rejected, so the run is refused
        ' before any file is opened.
        If Not (Incl_Chloro.Checked Or Incl_Mito.Checked Or Incl_0.Checked Or Incl_chr.Checked) Then
            Title = "Procedure aborted !"
            Msg = "At least one include option must be checked" & vbCrLf
            Msg = Msg & "Please, modify values..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Return
        End If

        ' Err is cleared so that the Err.Number test after the log is written reports only this
        ' run.
        Err.Clear()
        TI = TimeOfDay
        ReDim lADN(0)
        ReDim lADNs(0)

        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True

        Mx1 = True
        ' The key filters allow digits only and Validating clamps each box, so these conversions
        ' see whole numbers in range, e.g. FS from 0 to 400.
        FS = CInt(V_FS.Text)
        MQ = CInt(V_MQ.Text)
        QD = CInt(V_QD.Text)
        SOR = CInt(V_SOR.Text)

        ' Each stem is the part of the name before its first dot: "a.vcf" and "b.g.vcf" give
        ' "Merge-a-b.log".
        FichLog = "Merge-" & Mid(Fich1, 1, InStr(Fich1, ".") - 1) & "-" & Mid(Fich2, 1, InStr(Fich2, ".") - 1) & ".log"
        NumLog = FreeFile()
        FileOpen(NumLog, Repert3 & "\" & FichLog, OpenMode.Output)
        Chaine = "## " & DateString & " - " & TimeString & vbCrLf
        Chaine = Chaine & "Merge VCF files:" & vbCrLf
        Chaine = Chaine & "File #1 = " & Repert1 & "\" & Fich1 & vbCrLf
        Chaine = Chaine & "File #2 = " & Repert2 & "\" & Fich2 & vbCrLf
        Chaine = Chaine & "Merged File = " & Repert3 & "\" & Fich3 & vbCrLf
        If SO_All.Checked Then
            Chaine = Chaine & "Merge option: " & SO_All.Text & vbCrLf
        ElseIf SO_Com.Checked Then
            Chaine = Chaine & "Merge option: " & SO_Com.Text & vbCrLf
        ElseIf SO_F1.Checked Then
            Chaine = Chaine & "Merge option: " & SO_F1.Text & vbCrLf
        End If
        Print(NumLog, Chaine)

        D = ""
        PL_Ord = 0
        Ind_Sel = -1

        FichVCF1 = FreeFile()
        FileOpen(FichVCF1, Repert1 & "\" & Fich1, OpenMode.Input)
        FichVCF2 = FreeFile()
        FileOpen(FichVCF2, Repert2 & "\" & Fich2, OpenMode.Input)
        FichVCF3 = FreeFile()
        FileOpen(FichVCF3, Repert3 & "\" & Fich3, OpenMode.Output)

        Tx1 = ""
        Tx2 = ""
        ' File #1 meta lines are copied with a "#1-" prefix; its fileformat line is also written
        ' once unprefixed, so the output begins with a valid VCF tag. The loop stops with the
        ' #CHROM line left in Tx1.
        While Not EOF(FichVCF1)
            Tx1 = LineInput(FichVCF1)
            If Strings.Left(Tx1, 6) = "#CHROM" Then Exit While
            If Strings.Left(Tx1, 17) = "##fileformat=VCFv" Then PrintLine(FichVCF3, Tx1)
            PrintLine(FichVCF3, "#1-" & Tx1)
        End While
        ' File #2 meta lines are copied with a "#2-" prefix, and its fileformat line is only
        ' written prefixed. The loop stops with file #2's #CHROM line in Tx2.
        While Not EOF(FichVCF1)
            Tx2 = LineInput(FichVCF2)
            If Strings.Left(Tx2, 6) = "#CHROM" Then Exit While
            PrintLine(FichVCF3, "#2-" & Tx2)
        End While

        ' The first 9 columns are the fixed VCF columns, so the samples are columns 9 to Nb1 and 9
        ' to Nb2. NbIndT is the last index of the merged row. Example: Nb1=11 and Nb2=10 give
        ' NbIndT=13; file #1 samples go to 9-11 and file #2 samples to 12-13.
        Chaine1 = Split(Tx1, vbTab)
        Nb1 = UBound(Chaine1)
        Chaine2 = Split(Tx2, vbTab)
        Nb2 = UBound(Chaine2)
        NbIndT = Nb1 + Nb2 - 8
        ReDim New_Chaine(0 To NbIndT)

        ' The fixed columns come from file #1, and sample names get "-#1" or "-#2" so names shared
        ' by both files stay distinct.
        For Jr = 0 To 8
            New_Chaine(Jr) = Chaine1(Jr)
        Next Jr
        For Jr = 9 To Nb1
            New_Chaine(Jr) = Chaine1(Jr) & "-#1"
        Next Jr
        For Jr = 9 To Nb2
            New_Chaine(Nb1 - 8 + Jr) = Chaine2(Jr) & "-#2"
        Next Jr
        Chaine = Join(New_Chaine, vbTab)
        PrintLine(FichVCF3, Chaine)

        ' The first data record of each file is read here; each loop round then parses Tx1/Tx2 and
        ' reads the next line only through Lire.
        Tx1 = LineInput(FichVCF1)
        Chaine1 = Split(Tx1, vbTab)
        Tx2 = LineInput(FichVCF2)
        Chaine2 = Split(Tx2, vbTab)

        ' RECup holds the current chromosome of each file and Ref_C the one it left last. Both
        ' start on the first record's chromosome, so Ref_C equals RECup until a file moves to its
        ' second chromosome.
        RECup1 = Chaine1(0)
        Ref_C1 = RECup1
        RECup2 = Chaine2(0)
        Ref_C2 = RECup2
        Chrom1 = ""
        Chrom2 = ""
        ADT = ""
        ADT_S1 = ""
        ReDim PL_S(0)
        ReDim PL_S2(0)
        ReDim Chaine_AD(0)
        ReDim Chaine_AD2(0)
        ReDim Chaine_H(0)
        ReDim Chaine_H2(0)

        ' Both flags are Boolean and start False; Lire sets one when its file runs out.
        Dim Fin1, Fin2 As Boolean
        While Not (Fin1 And Fin2)
            ' Mx1 serves as the keep flag for the record being examined; each failed include test
            ' clears it.
            Mx1 = False

            ' Once file #1 has ended, Chaine1, Chrom1 and Pos1 keep its last record; the Fin1
            ' branch below uses Chrom1 as file #1's last chromosome.
            If Not Fin1 Then
                Chaine1 = Split(Tx1, vbTab)
                Chrom1 = Chaine1(0)
                Pos1 = Chaine1(1)
                Mx1 = True
                ' Each unchecked include option rejects chromosomes by name prefix, and each
                ' failed test adds one. "chrUn_random" with both Incl_chr and Incl_0 unchecked
                ' therefore adds 2 to Nb_Rejected_Pos1.
                If Not Incl_chr.Checked AndAlso UCase(Strings.Left(Chrom1, 3)) = "CHR" Then
                    Nb_Rejected_Pos1 += 1
                    Mx1 = False
                End If
                If Not Incl_Chloro.Checked AndAlso UCase(Strings.Left(Chrom1, 6)) = "CHLORO" Then
                    Nb_Rejected_Pos1 += 1
                    Mx1 = False
                End If
                If Not Incl_Mito.Checked AndAlso UCase(Strings.Left(Chrom1, 4)) = "MITO" Then
                    Nb_Rejected_Pos1 += 1
                    Mx1 = False
                End If
                If Not Incl_0.Checked AndAlso UCase(Strings.Left(Chrom1, 12)) = "CHRUN_RANDOM" Then
                    Nb_Rejected_Pos1 += 1
                    Mx1 = False
                End If
                ' This runs before the rejection test, so a rejected chromosome still moves
                ' Ref_C1. Example: after records on "1", the first "2" record sets Ref_C1="1" and
                ' RECup1="2".
                If RECup1 <> Chrom1 Then
                    Ref_C1 = RECup1
                    RECup1 = Chrom1
                End If
                ' A rejected record counts as scanned, and the round restarts before file #2 is
                ' looked at, so a file with a long rejected chromosome is drained alone.
                If Not Mx1 Then
                    NbPc1 += 1
                    Tx1 = Lire(FichVCF1, Fin1)
                    Continue While
                End If
            End If

            ' Same include tests and chromosome tracking for file #2, using its own counters.
            If Not Fin2 Then
                Chaine2 = Split(Tx2, vbTab)
                Chrom2 = Chaine2(0)
                Pos2 = Chaine2(1)
                Mx1 = True
                If Not Incl_chr.Checked AndAlso UCase(Strings.Left(Chrom2, 3)) = "CHR" Then
                    Nb_Rejected_Pos2 += 1
                    Mx1 = False
                End If
                If Not Incl_Chloro.Checked AndAlso UCase(Strings.Left(Chrom2, 6)) = "CHLORO" Then
                    Nb_Rejected_Pos2 += 1
                    Mx1 = False
                End If
                If Not Incl_Mito.Checked AndAlso UCase(Strings.Left(Chrom2, 4)) = "MITO" Then
                    Nb_Rejected_Pos2 += 1
                    Mx1 = False
                End If
                If Not Incl_0.Checked AndAlso UCase(Strings.Left(Chrom2, 12)) = "CHRUN_RANDOM" Then
                    Nb_Rejected_Pos2 += 1
                    Mx1 = False
                End If
                If RECup2 <> Chrom2 Then
                    Ref_C2 = RECup2
                    RECup2 = Chrom2
                End If
                If Not Mx1 Then
                    NbPc2 += 1
                    Tx2 = Lire(FichVCF2, Fin2)
                    Continue While
                End If
            End If

            ' Rez records this round's outcome: 0 writes nothing, 1 writes the file #1 record
            ' alone, 2 writes the file #2 record alone, and 9 merges both records at the same
            ' position.
            Rez = 0
            ' Once file #1 is exhausted, file #2 records are written only in "all sites" mode and
            ' only while they are on Ref_C1 or on file #1's last chromosome. The first record
            ' anywhere else ends the merge.
            If Fin1 Then
                If (Chrom2 <> Ref_C1 And Chrom2 <> Chrom1) OrElse Not SO_All.Checked Then Exit While
                Rez = 2
            ElseIf Fin2 Then
                ' Once file #2 is exhausted, file #1 records are written in "all" or "file #1"
                ' mode only while they are on Ref_C2 or on file #2's last chromosome.
                If (Chrom1 <> Ref_C2 And Chrom1 <> Chrom2) OrElse Not (SO_All.Checked Or SO_F1.Checked) Then Exit While
                Rez = 1
            ElseIf Chrom1 = Chrom2 Or Chrom1 = Ref_C2 Or Chrom2 = Ref_C1 Then
                If Chrom1 = Chrom2 Then
                    ' Both files are sorted by position, so the smaller position is the one with
                    ' no partner. Example: positions 100 and 150 give Rez=1 in "all" or "file #1"
                    ' mode; in common-only mode position 100 is excluded and only file #1
                    ' advances.
                    If Pos1 = Pos2 Then
                        Rez = 9
                        Nb_Common_Pos += 1
                    ElseIf Pos1 < Pos2 Then
                        If SO_All.Checked Or SO_F1.Checked Then
                            Rez = 1
                        Else
                            Nb_Excluded_Pos1 += 1
                            NbPc1 += 1
                            Tx1 = Lire(FichVCF1, Fin1)
                            Continue While
                        End If
                    Else
                        ' A file #2 record with no partner is kept only in "all" mode; in the
                        ' other two modes it is counted as excluded and skipped.
                        If SO_All.Checked Then
                            Rez = 2
                        Else
                            Nb_Excluded_Pos2 += 1
                            NbPc2 += 1
                            Tx2 = Lire(FichVCF2, Fin2)
                            Continue While
                        End If
                    End If
                ElseIf Chrom1 = Ref_C2 Then
                    If SO_All.Checked Or SO_F1.Checked Then
                        Rez = 1
                    Else
                        Nb_Excluded_Pos1 += 1
                        NbPc1 += 1
                        Tx1 = Lire(FichVCF1, Fin1)
                        Continue While
                    End If
                ElseIf Chrom2 = Ref_C1 Then
                    If SO_All.Checked Then
                        Rez = 2
                    Else
                        Nb_Excluded_Pos2 += 1
                        NbPc2 += 1
                        Tx2 = Lire(FichVCF2, Fin2)
                        Continue While
                    End If
                End If
            Else
                ' Any other chromosome pair ends the loop; the files are still closed and the log
                ' is still written after the loop.
                Title = "Procedure aborted !"
                Msg = "Chromosoms are not in the same order in the files !" & vbCrLf
                Msg = Msg & "This procedure can't merge files in this case !" & vbCrLf
                Msg = Msg & "Sorry..." & vbCrLf
                DgDef = MsgBoxStyle.Critical
                Response = MsgBox(Msg, DgDef, Title)
                Exit While
            End If

            If Rez <> 0 Then
                ' Parses the file #1 record: REF is column 3, the ALT alleles are the comma list
                ' in column 4 (NbA is their count), and INFO is the ";" list in column 7.
                If Rez = 1 Or Rez = 9 Then
                    ADT = Chaine1(3)
                    PL_S = Split(Chaine1(4), ",")
                    NbA = UBound(PL_S) + 1
                    Chaine_AD = Split(Chaine1(7), ";")

                    ' An index of -1 means the key is absent, and an absent key passes its filter
                    ' below.
                    I_QD = -1
                    I_FS = -1
                    I_SOR = -1
                    I_MQ = -1

                    ' Each search keeps the first INFO entry whose name starts with the prefix.
                    ' "MQ=" includes the equals sign, so keys such as MQRankSum do not match it,
                    ' while "QD", "FS" and "SOR" match any key that begins that way.
                    For Jr = 0 To UBound(Chaine_AD)
                        If Strings.Left(Chaine_AD(Jr), 2) = "QD" Then
                            I_QD = Jr
                            T_QD = True
                            Exit For
                        End If
                    Next Jr

                    For Jr = 0 To UBound(Chaine_AD)
                        If Strings.Left(Chaine_AD(Jr), 2) = "FS" Then
                            I_FS = Jr
                            T_FS = True
                            Exit For
                        End If
                    Next Jr

                    For Jr = 0 To UBound(Chaine_AD)
                        If Strings.Left(Chaine_AD(Jr), 3) = "SOR" Then
                            I_SOR = Jr
                            T_SOR = True
                            Exit For
                        End If
                    Next Jr

                    For Jr = 0 To UBound(Chaine_AD)
                        If Strings.Left(Chaine_AD(Jr), 3) = "MQ=" Then
                            I_MQ = Jr
                            T_MQ = True
                            Exit For
                        End If
                    Next Jr

                    ' IdA_PL is the position of "AD" in the FORMAT column; the single-key branch
                    ' and the loop give the same answer for a one-key FORMAT.
                    Chaine_H = Split(Chaine1(8), ":")
                    IdA_PL = -1
                    If UBound(Chaine_H) = 0 Then
                        If Chaine_H(0) = "AD" Then
                            IdA_PL = 0
                        End If
                    Else
                        For Jr = 0 To UBound(Chaine_H)
                            If Chaine_H(Jr) = "AD" Then
                                IdA_PL = Jr
                                Exit For
                            End If
                        Next Jr
                    End If
                    ' Without AD the counts cannot be merged. A lone file #1 record is dropped,
                    ' while a shared position falls back to writing file #2 alone, leaving file
                    ' #1's record to be read again next round.
                    If IdA_PL = -1 Then
                        Nb_Excluded_Pos1 += 1
                        If Rez = 1 Then
                            Rez = 0
                            NbPc1 += 1
                            Tx1 = Lire(FichVCF1, Fin1)
                            Continue While
                        Else
                            Rez = 2
                        End If
                    End If
                End If

                ' The same parsing is done for file #2; a shared position with no AD in file #2
                ' falls back to writing file #1 alone.
                If Rez = 2 Or Rez = 9 Then
                    ADT_S1 = Chaine2(3)
                    PL_S2 = Split(Chaine2(4), ",")
                    NbA2 = UBound(PL_S2) + 1
                    Chaine_AD2 = Split(Chaine2(7), ";")

                    I_QD2 = -1
                    I_FS2 = -1
                    I_SOR2 = -1
                    I_MQ2 = -1

                    For Jr = 0 To UBound(Chaine_AD2)
                        If Strings.Left(Chaine_AD2(Jr), 2) = "QD" Then
                            I_QD2 = Jr
                            T_QD2 = True
                            Exit For
                        End If
                    Next Jr

                    For Jr = 0 To UBound(Chaine_AD2)
                        If Strings.Left(Chaine_AD2(Jr), 2) = "FS" Then
                            I_FS2 = Jr
                            T_FS2 = True
                            Exit For
                        End If
                    Next Jr

                    For Jr = 0 To UBound(Chaine_AD2)
                        If Strings.Left(Chaine_AD2(Jr), 3) = "SOR" Then
                            I_SOR2 = Jr
                            T_SOR2 = True
                            Exit For
                        End If
                    Next Jr

                    For Jr = 0 To UBound(Chaine_AD2)
                        If Strings.Left(Chaine_AD2(Jr), 3) = "MQ=" Then
                            I_MQ2 = Jr
                            T_MQ2 = True
                            Exit For
                        End If
                    Next Jr

                    Chaine_H2 = Split(Chaine2(8), ":")
                    IdA_PL2 = -1
                    If UBound(Chaine_H2) = 0 Then
                        If Chaine_H2(0) = "AD" Then
                            IdA_PL2 = 0
                        End If
                    Else
                        For Jr = 0 To UBound(Chaine_H2)
                            If Chaine_H2(Jr) = "AD" Then
                                IdA_PL2 = Jr
                                Exit For
                            End If
                        Next Jr
                    End If
                    If IdA_PL2 = -1 Then
                        Nb_Excluded_Pos2 += 1
                        If Rez = 2 Then
                            Rez = 0
                            NbPc2 += 1
                            Tx2 = Lire(FichVCF2, Fin2)
                            Continue While
                        Else
                            Rez = 1
                        End If
                    End If
                End If

                ' A record fails when QD is below its threshold, FS is above, SOR is above, or MQ
                ' is below, checking only the filters whose box is ticked. Example: QD=1.5 with
                ' threshold 2, or FS=65 with threshold 60, fails.
                If Rez = 1 Or Rez = 9 Then
                    T = True
                    If F_QD.Checked And I_QD <> -1 Then
                        Chaine_V = Split(Chaine_AD(I_QD), "=")
                        Tsom = CDbl(Chaine_V(1))
                        If Tsom < QD Then T = False
                    End If
                    If F_FS.Checked And I_FS <> -1 Then
                        Chaine_V = Split(Chaine_AD(I_FS), "=")
                        Tsom = CDbl(Chaine_V(1))
                        If Tsom > FS Then T = False
                    End If
                    If F_SOR.Checked And I_SOR <> -1 Then
                        Chaine_V = Split(Chaine_AD(I_SOR), "=")
                        Tsom = CDbl(Chaine_V(1))
                        If Tsom > SOR Then T = False
                    End If
                    If F_MQ.Checked And I_MQ <> -1 Then
                        Chaine_V = Split(Chaine_AD(I_MQ), "=")
                        Tsom = CDbl(Chaine_V(1))
                        If Tsom < MQ Then T = False
                    End If

                    ' A failing lone record is dropped, and file #1 advances here instead of
                    ' through Continue; Rez=0 skips the rest of the round. A failing shared
                    ' position becomes a file #2-only write.
                    If Not T Then
                        If Rez = 1 Then
                            Nb_Excluded_Pos1 += 1
                            NbPc1 += 1
                            Rez = 0
                            Tx1 = Lire(FichVCF1, Fin1)
                        Else
                            Rez = 2
                        End If
                    End If
                End If
                If Rez = 2 Or Rez = 9 Then
                    T2 = True
                    If F_QD.Checked And I_QD2 <> -1 Then
                        Chaine_V2 = Split(Chaine_AD2(I_QD2), "=")
                        Tsom = CDbl(Chaine_V2(1))
                        If Tsom < QD Then T2 = False
                    End If
                    If F_FS.Checked And I_FS2 <> -1 Then
                        Chaine_V2 = Split(Chaine_AD2(I_FS2), "=")
                        Tsom = CDbl(Chaine_V2(1))
                        If Tsom > FS Then T2 = False
                    End If
                    If F_SOR.Checked And I_SOR2 <> -1 Then
                        Chaine_V2 = Split(Chaine_AD2(I_SOR2), "=")
                        Tsom = CDbl(Chaine_V2(1))
                        If Tsom > SOR Then T2 = False
                    End If
                    If F_MQ.Checked And I_MQ2 <> -1 Then
                        Chaine_V2 = Split(Chaine_AD2(I_MQ2), "=")
                        Tsom = CDbl(Chaine_V2(1))
                        If Tsom < MQ Then T2 = False
                    End If

                    ' If both records at a shared position fail, Rez goes 9 to 2 to 0: only file
                    ' #2 advances, and file #1's record is tested again next round.
                    If Not T2 Then
                        If Rez = 2 Then
                            Rez = 0
                            Nb_Excluded_Pos2 += 1
                            NbPc2 += 1
                            Tx2 = Lire(FichVCF2, Fin2)
                        Else
                            Rez = 1
                        End If
                    End If
                End If

                If Rez <> 0 Then
                    ' The row is rebuilt for each written record, so values from the previous row
                    ' do not carry over.
                    ReDim New_Chaine(0 To NbIndT)
                    ' Empty file #2 sample slots get one "." per key of file #1's FORMAT, e.g.
                    ' "GT:AD:DP" gives ".:.:.". The ID column is overwritten with "1" to mark
                    ' which file the row came from.
                    If Rez = 1 Then
                        For Jr = 0 To Nb1
                            New_Chaine(Jr) = Chaine1(Jr)
                        Next Jr
                        ReDim Chaine_R(0 To UBound(Chaine_H))
                        For Jr = 0 To UBound(Chaine_H)
                            Chaine_R(Jr) = "."
                        Next Jr
                        Miss_St1 = Join(Chaine_R, ":")
                        For Jr = 9 To Nb2
                            New_Chaine(Nb1 - 8 + Jr) = Miss_St1
                        Next Jr
                        New_Chaine(2) = "1"
                        Nb_withdata_Pos1 += 1
                        NbPc1 += 1
                        Tx1 = Lire(FichVCF1, Fin1)

                    ElseIf Rez = 2 Then
                        For Jr = 0 To 8
                            New_Chaine(Jr) = Chaine2(Jr)
                        Next Jr
                        For Jr = 9 To Nb2
                            New_Chaine(Nb1 - 8 + Jr) = Chaine2(Jr)
                        Next Jr
                        ReDim Chaine_R2(0 To UBound(Chaine_H2))
                        For Jr = 0 To UBound(Chaine_H2)
                            Chaine_R2(Jr) = "."
                        Next Jr
                        Miss_St2 = Join(Chaine_R2, ":")
                        For Jr = 9 To Nb1
                            New_Chaine(Jr) = Miss_St2
                        Next Jr
                        New_Chaine(2) = "2"
                        Nb_withdata_Pos2 += 1
                        NbPc2 += 1
                        Tx2 = Lire(FichVCF2, Fin2)

                    ElseIf Rez = 9 Then
                        ' AD_StoA row s (from 1) holds sample s's read depth per allele, with
                        ' column 0 as REF. Row 0 counts, for each allele, the samples with depth
                        ' above 0, and "." entries stay 0. Example: AD "10,0" and "7,3" give row 0
                        ' = {2,1}.
                        ReDim AD_StoA(0 To Nb1, 0 To NbA)
                        For Jr = 1 To Nb1 - 8
                            Chaine_WS = Split(Chaine1(Jr + 8), ":")
                            ' The AD field is taken by position IdA_PL in each sample, so every
                            ' sample column must carry it.
                            PL_ST1 = Split(Chaine_WS(IdA_PL), ",")
                            Ind_PL = 0
                            NbAL = UBound(PL_ST1)
                            ReDim lADN1(0 To NbAL)
                            For Jc = 0 To NbAL
                                If PL_ST1(Jc) <> "." Then
                                    lADN1(Jc) = CInt(PL_ST1(Jc))
                                End If
                            Next Jc
                            For Jc = 0 To NbAL
                                AD_StoA(Jr, Jc) = lADN1(Jc)
                                If lADN1(Jc) > 0 Then
                                    AD_StoA(0, Jc) += 1
                                End If
                            Next Jc
                        Next Jr

                        ReDim AD_StoAS(0 To Nb2, 0 To NbA2)
                        For Jr = 1 To Nb2 - 8
                            Chaine_WS2 = Split(Chaine2(Jr + 8), ":")
                            PL_ST2 = Split(Chaine_WS2(IdA_PL2), ",")
                            Ind_PL2 = 0
                            NbAL2 = UBound(PL_ST2)
                            ReDim lADN2(0 To NbAL2)
                            For Jc = 0 To NbAL2
                                If PL_ST2(Jc) <> "." Then
                                    lADN2(Jc) = CInt(PL_ST2(Jc))
                                End If
                            Next Jc
                            For Jc = 0 To NbAL2
                                AD_StoAS(Jr, Jc) = lADN2(Jc)
                                If lADN2(Jc) > 0 Then
                                    AD_StoAS(0, Jc) += 1
                                End If
                            Next Jc
                        Next Jr

                        ' A shared position is merged only when both REF strings match; otherwise
                        ' both records are dropped and both files advance with no output.
                        If ADT <> ADT_S1 Then
                            'no compatible position
                            Nb_Excluded_Pos_Ref += 1
                            NbPc1 += 1
                            Tx1 = Lire(FichVCF1, Fin1)
                            NbPc2 += 1
                            Tx2 = Lire(FichVCF2, Fin2)
                            Continue While
                        End If

                        'new Ref/Alt calc
                        NbAT = 0
                        ReDim New_Alt(0)
                        ReDim New_ADB1(NbA)
                        ReDim New_ADB2(NbA2)
                        ReDim New_AdId(0)
                        ReDim New_AdId2(0)
                        Ref_New = ADT
                        For Jc = 1 To NbA
                            If AD_StoA(0, Jc) > 0 Then
                                NbAT += 1
                                Ind_PL += 1
                                ReDim Preserve New_Alt(NbAT)
                                New_Alt(NbAT) = PL_S(Jc - 1)
                                New_ADB1(Jc) = NbAT
                                ReDim Preserve New_AdId(Jc)
                                New_AdId(Jc) = NbAT
                            End If
                        Next Jc
                        ' A file #2 ALT with reads reuses the index of an equal kept ALT or is
                        ' appended. When no match is found the For loop ends with Jr = NbAT + 1,
                        ' which is the test below. Example: file #1 ALT "A,G" with reads only on A
                        ' and file #2 ALT "G,T" give A=1, G=2, T=3.
                        For Jc = 1 To NbA2
                            If AD_StoAS(0, Jc) > 0 Then
                                For Jr = 1 To NbAT
                                    If New_Alt(Jr) = PL_S2(Jc - 1) Then Exit For
                                Next Jr
                                If Jr = NbAT + 1 Then
                                    NbAT += 1
                                    Ind_PL2 += 1
                                    ReDim Preserve New_Alt(NbAT)
                                    New_Alt(NbAT) = PL_S2(Jc - 1)
                                    New_ADB2(Jc) = NbAT
                                    ReDim Preserve New_AdId2(Jc)
                                    New_AdId2(Jc) = NbAT
                                Else
                                    New_ADB2(Jc) = Jr
                                    Ind_PL2 += 1
                                    ReDim Preserve New_AdId2(Jc)
                                    New_AdId2(Jc) = Jr
                                End If
                            End If
                        Next Jc
                        ' When no ALT has reads in either file, file #1's first ALT is kept at
                        ' index 1 so the ALT column is not empty.
                        If NbAT = 0 Then
                            NbAT += 1
                            ReDim Preserve New_Alt(NbAT)
                            New_Alt(NbAT) = PL_S(0)
                            New_ADB1(1) = 1
                            New_ADB2(1) = 1
                        End If

                        'new FORMAT fields
                        Nb_Fmt = 0
                        ReDim New_Fmt(0)
                        ReDim Fmt_Id1(0)
                        ReDim Fmt_Id2(0)
                        New_Fmt(0) = Chaine_H(0)
                        Fmt_Id1(0) = 0
                        For Jr = 1 To UBound(Chaine_H)
                            Nb_Fmt += 1
                            ReDim Preserve New_Fmt(Nb_Fmt)
                            ReDim Preserve Fmt_Id1(Nb_Fmt)
                            ReDim Preserve Fmt_Id2(Nb_Fmt)
                            New_Fmt(Nb_Fmt) = Chaine_H(Jr)
                            Fmt_Id1(Nb_Fmt) = Jr
                            If Chaine_H(Jr) = "AD" Then AD_Ord = Jr
                        Next Jr
                        ' File #2 keys are matched against the list or appended, and Fmt_Id2 maps
                        ' each file #2 position to its new one. Example: "GT:AD:DP" and "GT:AD:GQ"
                        ' give "GT:AD:DP:GQ" with Fmt_Id2 = {0,1,3}.
                        For Jr = 0 To UBound(Chaine_H2)
                            For Jc = 0 To Nb_Fmt
                                If Chaine_H2(Jr) = New_Fmt(Jc) Then Exit For
                            Next Jc
                            If Jc = Nb_Fmt + 1 Then
                                Nb_Fmt += 1
                                ReDim Preserve New_Fmt(Nb_Fmt)
                                ReDim Preserve Fmt_Id1(Nb_Fmt)
                                ReDim Preserve Fmt_Id2(Nb_Fmt)
                                New_Fmt(Nb_Fmt) = Chaine_H2(Jr)
                                Fmt_Id2(Jr) = Nb_Fmt
                            Else
                                Fmt_Id2(Jr) = Jc
                            End If
                        Next Jr

                        ReDim New_Chaine(0 To NbIndT)
                        For Jr = 0 To 8
                            New_Chaine(Jr) = Chaine1(Jr)
                        Next Jr
                        ' REF is the shared REF, and ID "1-2" marks a row built from both files.
                        New_Chaine(3) = Ref_New
                        New_Chaine(2) = "1-2"
                        ' Shifting left removes the unused slot 0 before the join: {_,A,G,T}
                        ' becomes "A,G,T".
                        For Jr = 0 To NbAT - 1
                            New_Alt(Jr) = New_Alt(Jr + 1)
                        Next Jr
                        ReDim Preserve New_Alt(NbAT - 1)
                        New_Chaine(4) = Join(New_Alt, ",")
                        New_Chaine(8) = Join(New_Fmt, ":")

                        ' Phased "|" genotypes are rewritten as "/" before splitting, so the
                        ' output genotypes are always unphased. A "." first allele makes the whole
                        ' genotype missing.
                        For Jr = 9 To Nb1
                            Chaine_WS = Split(Chaine1(Jr), ":")
                            Chaine_WS(0) = Replace(Chaine_WS(0), "|", "/")
                            GT_St1 = Split(Chaine_WS(0), "/")
                            PL_ST1 = Split(Chaine_WS(IdA_PL), ",")
                            ReDim New_GT(UBound(GT_St1))
                            ReDim New_AD_St(NbAT)
                            If GT_St1(0) = "." Then
                                For Jc = 0 To UBound(GT_St1)
                                    New_GT(Jc) = "."
                                Next Jc
                            Else
                                ' Each genotype index is mapped through New_AdId. An index above
                                ' the highest kept ALT, or of a dropped ALT, sets every allele of
                                ' this genotype to missing.
                                For Jc = 0 To UBound(GT_St1)
                                    If CDbl(GT_St1(Jc)) > UBound(New_AdId) OrElse (CDbl(GT_St1(Jc)) > 0 AndAlso New_AdId(CInt(GT_St1(Jc))) = 0) Then
                                        For K = 0 To UBound(GT_St1)
                                            New_GT(K) = "."
                                        Next K
                                        Exit For
                                    End If
                                    New_GT(Jc) = CStr(New_AdId(CInt(GT_St1(Jc))))
                                Next Jc
                            End If
                            ' The new AD starts as all "0"; the REF depth is copied, then each
                            ' kept ALT depth goes to its new index, so ALTs found only in the
                            ' other file read 0. Example: AD "10,4,0" with ALT 1 kept at index 1
                            ' and NbAT=3 gives "10,4,0,0".
                            For Jc = 0 To NbAT
                                New_AD_St(Jc) = "0"
                            Next Jc
                            New_AD_St(0) = CStr(AD_StoA(Jr - 8, 0))
                            For Jc = 1 To NbA
                                If New_ADB1(Jc) > 0 Then
                                    New_AD_St(New_ADB1(Jc)) = CStr(AD_StoA(Jr - 8, Jc))
                                End If
                            Next Jc
                            ' Every merged FORMAT key starts as "." and this sample's values are
                            ' placed at their new positions, so keys found only in the other file
                            ' stay missing. GT at position 0 and AD at AD_Ord are then replaced by
                            ' the rebuilt strings.
                            ReDim Chaine_R2(Nb_Fmt)
                            For Jc = 0 To Nb_Fmt
                                Chaine_R2(Jc) = "."
                            Next Jc
                            For Jc = 0 To UBound(Chaine_WS)
                                Chaine_R2(Fmt_Id1(Jc)) = Chaine_WS(Jc)
                            Next Jc
                            Chaine_R2(0) = Join(New_GT, "/")
                            Chaine_R2(AD_Ord) = Join(New_AD_St, ",")
                            New_Chaine(Jr) = Join(Chaine_R2, ":")
                        Next Jr

                        ' The file #2 samples are rebuilt the same way with New_AdId2, New_ADB2
                        ' and Fmt_Id2, and are written after file #1's samples at Nb1 - 8 + Jr.
                        For Jr = 9 To Nb2
                            Chaine_WS2 = Split(Chaine2(Jr), ":")
                            Chaine_WS2(0) = Replace(Chaine_WS2(0), "|", "/")
                            GT_St2 = Split(Chaine_WS2(0), "/")
                            PL_ST2 = Split(Chaine_WS2(IdA_PL2), ",")
                            ReDim New_GT(UBound(GT_St2))
                            ReDim New_AD_St(NbAT)
                            If GT_St2(0) = "." Then
                                For K = 0 To UBound(GT_St2)
                                    New_GT(K) = "."
                                Next K
                            Else
                                For Jc = 0 To UBound(GT_St2)
                                    If CDbl(GT_St2(Jc)) > UBound(New_AdId2) OrElse (CDbl(GT_St2(Jc)) > 0 AndAlso New_AdId2(CInt(GT_St2(Jc))) = 0) Then
                                        For K = 0 To UBound(GT_St2)
                                            New_GT(K) = "."
                                        Next K
                                        Exit For
                                    End If
                                    New_GT(Jc) = CStr(New_AdId2(CInt(GT_St2(Jc))))
                                Next Jc
                            End If
                            For Jc = 0 To NbAT
                                New_AD_St(Jc) = "0"
                            Next Jc
                            New_AD_St(0) = CStr(AD_StoAS(Jr - 8, 0))
                            For Jc = 1 To NbA2
                                If New_ADB2(Jc) > 0 Then
                                    New_AD_St(New_ADB2(Jc)) = CStr(AD_StoAS(Jr - 8, Jc))
                                End If
                            Next Jc
                            ReDim Chaine_R(Nb_Fmt)
                            For Jc = 0 To Nb_Fmt
                                Chaine_R(Jc) = "."
                            Next Jc
                            For Jc = 0 To UBound(Chaine_WS2)
                                Chaine_R(Fmt_Id2(Jc)) = Chaine_WS2(Jc)
                            Next Jc
                            Chaine_R(0) = Join(New_GT, "/")
                            Chaine_R(AD_Ord) = Join(New_AD_St, ",")
                            New_Chaine(Nb1 - 8 + Jr) = Join(Chaine_R, ":")
                        Next Jr

                        ' Both files advance together only after a merged row, since both records
                        ' have now been used.
                        Nb_withdata_Pos += 1
                        NbPc1 += 1
                        Tx1 = Lire(FichVCF1, Fin1)
                        NbPc2 += 1
                        Tx2 = Lire(FichVCF2, Fin2)
                    End If

                    ' The row is written for every nonzero Rez; the single-file branches have
                    ' already read their file's next line.
                    Chaine = Join(New_Chaine, vbTab)
                    PrintLine(FichVCF3, Chaine)
                    Nb_Merge_Pos += 1
                    ' Int(N/1000)*1000 equals N only at multiples of 1000, so the counter label is
                    ' refreshed every 1000 written rows.
                    If Nb_Merge_Pos = Int(Nb_Merge_Pos / 1000) * 1000 Then
                        Count.Text = "Snaned pos in file #1: " & NbPc1 & vbCrLf
                        Count.Text = Count.Text & "Snaned pos in file #2: " & NbPc2 & vbCrLf
                        Count.Text = Count.Text & "Pos in merge file : " & Nb_Merge_Pos
                        Count.Refresh()
                        Me.Refresh()
                    End If
                End If
            End If
        End While

        ' The files are closed after both a normal end and a stop on chromosome order, so the log
        ' totals cover either case.
        FileClose(FichVCF1)
        FileClose(FichVCF2)
        FileClose(FichVCF3)

        Chaine = "Positions in file #1=" & vbTab & NbPc1 & vbCrLf
        Chaine = Chaine & "Accepted Positions with only data in file #1=" & vbTab & Nb_withdata_Pos1 & vbCrLf
        Chaine = Chaine & "Rejected Positions in file #1=" & vbTab & Nb_Rejected_Pos1 & vbCrLf
        Chaine = Chaine & "Excluded Positions in file #1=" & vbTab & Nb_Excluded_Pos1 & vbCrLf
        Chaine = Chaine & vbCrLf
        Chaine = Chaine & "Positions in file #2=" & vbTab & NbPc2 & vbCrLf
        Chaine = Chaine & "Accepted Positions with only data file #2=" & vbTab & Nb_withdata_Pos2 & vbCrLf
        Chaine = Chaine & "Rejected Positions in file #2=" & vbTab & Nb_Rejected_Pos2 & vbCrLf
        Chaine = Chaine & "Excluded Positions in file #2=" & vbTab & Nb_Excluded_Pos2 & vbCrLf
        Chaine = Chaine & vbCrLf
        Chaine = Chaine & "Common Positions between file #1 and file #2=" & vbTab & Nb_Common_Pos & vbCrLf
        Chaine = Chaine & vbCrLf
        Chaine = Chaine & "Positions in file Merge=" & vbTab & Nb_Merge_Pos & vbCrLf
        Chaine = Chaine & "Accepted Positions with only data file #1=" & vbTab & Nb_withdata_Pos1 & vbCrLf
        Chaine = Chaine & "Accepted Positions with only data file #2=" & vbTab & Nb_withdata_Pos2 & vbCrLf
        Chaine = Chaine & "Accepted Common Positions between file #1 and file #2=" & vbTab & Nb_withdata_Pos & vbCrLf
        Chaine = Chaine & "Excluded Positions for different REF's=" & vbTab & Nb_Excluded_Pos_Ref & vbCrLf
        Print(NumLog, Chaine)
        FileClose(NumLog)

        ' When Err is set, its number and description are shown before the completion message,
        ' which appears in both cases.
        If Err.Number <> 0 Then
            Me.Cursor = Cursors.Default
            Title = "Aborted scan procedure !"
            Msg = "Error in Stats on VCF file " & Fich1 & vbCrLf
            Msg = Msg & Err.Number & vbCrLf
            Msg = Msg & Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Exclamation
            Response = MsgBox(Msg, DgDef, Title)
            TELLAVEL_Main.Cursor = Cursors.Default
            TELLAVEL_Main.PB1.Visible = False
        End If
        TF = TimeOfDay
        Me.Cursor = Cursors.Default
        Title = "Completed merge procedure !"
        Msg = "New merged VCF file: " & Fich3 & vbCrLf
        Msg = Msg & "See in log file " & FichLog & " for created files" & vbCrLf
        Msg = Msg & Format(Nb_withdata_Pos1, "#,#") & " records scaned / " & Format(Nb_Merge_Pos, "#,#") & vbCrLf
        ' The elapsed time is the difference of the two times as OLE dates, shown as a clock time:
        ' 10:00:00 to 10:02:30 shows 00:02:30.
        Msg = Msg & " in time of: " & Format(DateTime.FromOADate(TF.ToOADate - TI.ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.Information
        Response = MsgBox(Msg, DgDef, Title)
        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
    End Sub
    ''' <summary>
    ''' Choosing an output file first clears the previous choice, so a cancelled dialog leaves the
    ''' run button disabled.
    ''' </summary>
    Private Sub FichVCF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FichVCF.Click
        Dim Res As String = ""
        Dim W As Integer
        FichVCFname.Text = "No selected file..."
        Run_Procs.Enabled = False
        Chx_FichInit(Fich_Opt)
        ' The default name uses the same stems as the log: "a.vcf" and "b.vcf" give
        ' "Merge-a-b.vcf", offered in file #1's folder.
        Fich3 = "Merge-" & Mid(Fich1, 1, InStr(Fich1, ".") - 1) & "-" & Mid(Fich2, 1, InStr(Fich2, ".") - 1) & ".vcf"
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.InitDir = Repert1
        Fich_Opt.FileName = Fich3
        Fich_Opt.RequireExt = "vcf"
        Fich_Opt.DialogTitle = "Choose VCF file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True
        Chx_Fichier(Fich_Opt, W)
        ' A nonzero W from Chx_Fichier ends the handler with the label still showing "No selected
        ' file...".
        If W <> 0 Then Return
        Fich3 = Fich_Opt.FileName
        ' After NOMFICHIER, Repert3 and Fich3 are the folder and file name that Run_Procs_Click
        ' joins with "\" to create the output.
        NOMFICHIER(Fich3, Repert3, Fich3, Res)
        FichVCFname.Text = Fich3
        Run_Procs.Enabled = True
    End Sub
    ''' <summary>
    ''' Unchecking a filter disables its box and restores the default shown. The value is still read
    ''' into QD at run time, but Run_Procs_Click applies a threshold only when its box is checked.
    ''' </summary>
    Private Sub F_QD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles F_QD.CheckedChanged
        If F_QD.Checked Then
            V_QD.Enabled = True
        Else
            V_QD.Enabled = False
            V_QD.Text = 2 'Valeur par défaut
        End If
    End Sub
    Private Sub F_FS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles F_FS.CheckedChanged
        If F_FS.Checked Then
            V_FS.Enabled = True
        Else
            V_FS.Enabled = False
            V_FS.Text = 60 'Valeur par défaut
        End If
    End Sub
    Private Sub F_SOR_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles F_SOR.CheckedChanged
        If F_SOR.Checked Then
            V_SOR.Enabled = True
        Else
            V_SOR.Enabled = False
            V_SOR.Text = 3 'Valeur par défaut
        End If
    End Sub
    Private Sub F_MQ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles F_MQ.CheckedChanged
        If F_MQ.Checked Then
            V_MQ.Enabled = True
        Else
            V_MQ.Enabled = False
            V_MQ.Text = 40 'Valeur par défaut
        End If
    End Sub
    ''' <summary>
    ''' Shared by both input buttons; the button's Tag (1 or 2) chooses which file is set. The local
    ''' Num_Fich is used instead of the field with that name.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File_2.Click, Input_File_1.Click
        Dim Rep As String = ""
        Dim btTmp As Button
        Dim Num_Fich As Integer
        ' These controls stay disabled until Verif_Fich has accepted both files, so a run cannot
        ' start with an unchecked pair.
        GB_CommonOpt.Enabled = False
        FichVCF.Enabled = False
        Run_Procs.Enabled = False
        btTmp = CType(sender, System.Windows.Forms.Button)
        Num_Fich = CInt(btTmp.Tag)
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Dim W As Integer
        Call Chx_Fichier(Fich_Opt, W)
        If W <> 0 Then
            ' A cancelled dialog clears only the label for the file being chosen; the Fich field
            ' keeps its earlier value, but the label test below stops the check.
            If Num_Fich = 1 Then FichVCF_1.Text = "No selected file..." : Return
            FichVCF_2.Text = "No selected file..." : Return
        End If
        If Num_Fich = 1 Then
            Fich1 = Fich_Opt.FileName
            NOMFICHIER(Fich1, Repert1, Fich1, Rep)
            FichVCF_1.Text = Fich1
        Else
            Fich2 = Fich_Opt.FileName
            NOMFICHIER(Fich2, Repert2, Fich2, Rep)
            FichVCF_2.Text = Fich2
        End If
        ' Verif_Fich runs only when both labels show a chosen file, so the first pick alone
        ' triggers no check.
        If FichVCF_1.Text = "No selected file..." Then Return
        If FichVCF_2.Text = "No selected file..." Then Return
        Call Verif_Fich()
    End Sub
    Private Sub VCF_Merge_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Init Then
            Init = False
            ' Calling the click handler with Input_File_1 as sender makes Tag 1, so the file #1
            ' picker opens on first display.
            Call Input_File_Click(Input_File_1, New System.EventArgs())
        End If
    End Sub
    Private Sub VCF_Merge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form font is scaled by FTP and made bold, and the form is placed at the top-left of
        ' the screen.
        Me.Font = New System.Drawing.Font(Me.Font.Name, CSng(Me.Font.Size * FTP), System.Drawing.FontStyle.Bold)
        Me.Top = 0
        Me.Left = 0
        Init = True
    End Sub
    Private Sub V_FS_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_FS.Enter
        ' Selecting the whole text on entry makes the next typed digits replace the old value.
        V_FS.SelectionStart = 0
        V_FS.SelectionLength = V_FS.MaxLength
    End Sub
    ''' <summary>
    ''' Enter runs the clamp at once. Any key other than a digit or backspace becomes character 0
    ''' with Handled set, so it is discarded; decimals and minus signs cannot be typed.
    ''' </summary>
    Private Sub V_FS_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_FS.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then V_FS_Validating(Me, New System.ComponentModel.CancelEventArgs())
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii <> 0 Then V_FS.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub V_FS_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_FS.Validating
        ' FS is clamped to 0..400, so typing 450 leaves 400.
        If Val(V_FS.Text) < 0 Then V_FS.Text = CStr(0)
        If Val(V_FS.Text) >= 400 Then V_FS.Text = CStr(400)
    End Sub
    Private Sub V_MQ_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_MQ.Enter
        V_MQ.SelectionStart = 0
        V_MQ.SelectionLength = V_MQ.MaxLength
    End Sub
    Private Sub V_MQ_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_MQ.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then V_MQ_Validating(Me, New System.ComponentModel.CancelEventArgs())
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii <> 0 Then V_MQ.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub V_MQ_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_MQ.Validating
        If Val(V_MQ.Text) < 0 Then V_MQ.Text = CStr(0)
        ' MQ is clamped to 0..100.
        If Val(V_MQ.Text) >= 100 Then V_MQ.Text = CStr(100)
    End Sub
    Private Sub V_SOR_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_SOR.Enter
        V_SOR.SelectionStart = 0
        V_SOR.SelectionLength = V_SOR.MaxLength
    End Sub
    Private Sub V_SOR_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_SOR.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then V_SOR_Validating(Me, New System.ComponentModel.CancelEventArgs())
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii <> 0 Then V_SOR.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub V_SOR_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_SOR.Validating
        If Val(V_SOR.Text) < 0 Then V_SOR.Text = CStr(0)
        ' SOR is clamped to 0..9, so typing 12 leaves 9.
        If Val(V_SOR.Text) >= 9 Then V_SOR.Text = CStr(9)
    End Sub
    Private Sub V_QD_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_QD.Enter
        V_QD.SelectionStart = 0
        V_QD.SelectionLength = V_QD.MaxLength
    End Sub
    ''' <summary>
    ''' Same key filter as the other threshold boxes: digits and backspace pass, and Enter triggers
    ''' the QD clamp.
    ''' </summary>
    Private Sub V_QD_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_QD.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then V_QD_Validating(Me, New System.ComponentModel.CancelEventArgs())
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 8 Then KeyAscii = 0
        If KeyAscii <> 0 Then V_QD.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub V_QD_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_QD.Validating
        If Val(V_QD.Text) < 0 Then V_QD.Text = CStr(0)
        ' QD is clamped to 0..100.
        If Val(V_QD.Text) >= 100 Then V_QD.Text = CStr(100)
    End Sub
End Class
