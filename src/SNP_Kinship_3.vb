' Scores, for each selected triploid accession of a VCF file, how well its genotypes are explained
' by ordered pairs of selected diploid accessions, where the trio genotype is one parent's whole
' call plus one allele of the other. Input_File_Click reads the header and sample names, the
' selection form reports back through Retour_Select_Ind_EX and Retour_Select_Ind_Parent, and
' FichId_Click prepares the identifier table. MAJ_Buttons enables the run only once accessions,
' identifiers and an output target are set. Run_Procs_Click then streams the data lines, fills
' per-accession match and count matrices, keeps the best trios in a bounded list and writes the
' text file, the .var files and optionally a new identifiers file. Selections travel through the
' shared Déclarations.T_I_Sin, copied into T_I_Sin_EX or T_I_Sin_Pr and back. Option Compare Text
' makes every string comparison below case-insensitive and text-ordered, including the allele
' ordering used to build expected genotypes.
Option Compare Text
Partial Friend Class SNP_Kinship_3

    ''' <summary>
    ''' Fich1 is the VCF file name and Repert1 its folder; Fich3 with Repert3 is the results text
    ''' file; Fich4 with Repert4 is the identifiers file.
    ''' </summary>
    Private Fich1, Fich3, Fich4, NFich As String
    ''' <summary>
    ''' Repert2 is the directory where the per-accession .var files go; it starts as the VCF folder
    ''' and is replaced by the directory the user picks, ending in a backslash.
    ''' </summary>
    Private Repert1, Repert2, Repert3, Repert4 As String
    Private Di As Boolean
    Private Cur_Chr, NChr, NbChr As Integer
    ''' <summary>
    ''' Lets the Shown handler open the VCF dialog automatically only the first time the form
    ''' appears.
    ''' </summary>
    Private Init As Boolean = True
    Dim SelectionI As New Choix_Individus
    ''' <summary>
    ''' Separate selection lists for the accessions to explain (EX) and the candidate parents (Pr),
    ''' each copied to and from the shared Déclarations.T_I_Sin while the selection form is open.
    ''' </summary>
    Dim T_I_Sin_L, T_I_Sin_EX, T_I_Sin_Pr As New Déclarations.T_SIndividus
    ''' <summary>
    ''' Counts of selected accessions; MAJ_Buttons needs at least one to explain and at least two
    ''' parents.
    ''' </summary>
    Dim NInd_Sel_EX, NInd_Sel_PR As Integer
    Dim NIind_Name() As String
    ''' <summary>
    ''' One kept trio: x is the explained accession's column number, i and j the parent columns, f
    ''' the match ratio, Eff the number of records tested, Sci and Scj the self-pair ratios of i and
    ''' j, and RSco the gain of f over Sci in percent.
    ''' </summary>
    Structure SC
        Dim x, i, j As Integer
        Dim f As Double
        Dim Eff As Long
        Dim Sci, Scj As Double
        Dim RSco As Single
    End Structure
    ''' <summary>
    ''' Wraps the variable record holding one explained accession's parent-by-parent matrices.
    ''' </summary>
    Structure KS
        Dim PR As Déclarations.VarAFTD
    End Structure
    ''' <summary>
    ''' Bounded list of the best trios, filled from index 1 up to the N_SC limit.
    ''' </summary>
    Dim SCs() As SC
    ''' <summary>
    ''' Scores parallel to SCs, passed with OrS to Tri_Reel to get the output order.
    ''' </summary>
    Dim Sco() As Double
    ''' <summary>
    ''' Index permutation into SCs; entry N gives the SCs slot that comes at rank N.
    ''' </summary>
    Dim OrS() As Integer
    Public IFI As New Déclarations.Ifiant
    ''' <summary>
    ''' Header lines of the VCF after the first, up to and including the #CHROM line, reused in
    ''' comments and the info dialog.
    ''' </summary>
    Dim CT As String

    ''' <summary>
    ''' Recursive merge sort that leaves in OrS(D..F) the SCs indices ordered by ascending f; SCs
    ''' itself is not moved. The range is split in half, halves of more than two entries recurse,
    ''' halves of two are ordered by one comparison, then both halves are merged.
    ''' </summary>
    Private Sub Tri_SC(ByVal D As Integer, ByVal F As Integer)
        ' Trie les éléments du tableau SCs de la SC D jusqu'à la SC F par ordre décroissant de f
        ' Trie en tertiarisant le tableau
        ' Trie par méthode dichotomique de comparaisons successives
        ' La procedure se rappelle recursivement
        Dim K, A, I1, J1 As Integer
        Dim Cond As Byte
        Dim OrSTemp() As Integer

        ' K is the end of the left half and A the start of the right; for D=1, F=5, K=2 and A=3,
        ' so the left pair is compared directly and 3..5 recurses into 3 and 4..5.
        K = D - 1 + Int((F + 1 - D) / 2)
        A = K + 1
        If K + 1 - D > 2 Then
            Call Tri_SC(D, K)
        ElseIf K + 1 - D > 1 Then
            If SCs(D).f > SCs(D + 1).f Then
                OrS(D) = D + 1
                OrS(D + 1) = D
            Else
                OrS(D) = D
                OrS(D + 1) = D + 1
            End If
        Else
            OrS(D) = D
        End If
        ' Same treatment for the right half; a one-entry left half is set to itself just above.
        If F - A + 1 > 2 Then
            Call Tri_SC(A, F)
        ElseIf F + 1 - A > 1 Then
            If SCs(A).f > SCs(A + 1).f Then
                OrS(A) = A + 1
                OrS(A + 1) = A
            Else
                OrS(A) = A
                OrS(A + 1) = A + 1
            End If
        End If

        ' The merge reads from a copy so that writing OrS(K) never overwrites an index not yet
        ' merged.
        ReDim OrSTemp(UBound(OrS))
        For I1 = 1 To UBound(OrS)
            OrSTemp(I1) = OrS(I1)
        Next I1

        I1 = D
        J1 = A
        ' Takes from the left half while it still has entries and its value is not greater than
        ' the right one, so equal values keep left-first order; once the right half is used up the
        ' left is drained.
        For K = D To F
            If J1 > F Then
                Cond = 0
            ElseIf SCs(OrSTemp(I1)).f <= SCs(OrSTemp(J1)).f And I1 < A Then
                Cond = 0
            Else
                Cond = 1
            End If

            Select Case Cond
                Case 0
                    OrS(K) = OrSTemp(I1)
                    I1 = I1 + 1
                Case 1
                    OrS(K) = OrSTemp(J1)
                    J1 = J1 + 1
            End Select
        Next K


    End Sub

    ''' <summary>
    ''' Recomputes which controls are enabled from the selection counts, the identifiers file and
    ''' the chosen outputs; each handler that changes one of these calls it.
    ''' </summary>
    Private Sub MAJ_Buttons()
        Dim Ok As Boolean = False
        GB_Run.Enabled = False
        Identif.Enabled = False
        Run_Procs.Enabled = False
        ' Run is enabled only when at least one output box is checked and its target has been
        ' chosen, besides the accession and identifier conditions.
        If NInd_Sel_EX > 0 And NInd_Sel_PR > 1 Then
            Identif.Enabled = True
            If Not FichIdent.Text = "No selected file..." Then
                GB_Run.Enabled = True
                If OUTFile.Checked And Not Out_File.Text = "No selected file..." Then
                    Ok = True
                End If
                If OUTDir.Checked And Not Out_Dir.Text = "No selected directory..." Then
                    Ok = True
                End If
            End If
        End If
        If Ok Then Run_Procs.Enabled = True
    End Sub

    ''' <summary>
    ''' Called back after the selection of accessions to explain; while Déclarations.Annul is True
    ''' nothing is taken over.
    ''' </summary>
    Public Sub Retour_Select_Ind_EX()
        If Déclarations.Annul Then Exit Sub

        NInd_Sel_EX = 0
        ' The count sums the Ind2 flags, which the run loop treats as 1 for selected and 0
        ' otherwise.
        For I As Short = 1 To Déclarations.UNb
            NInd_Sel_EX += Déclarations.T_I_Sin.Ind2(I)
        Next I
        Call Copy_Sel_I(T_I_Sin_EX, Déclarations.T_I_Sin)
        Acc_EX.Text = NInd_Sel_EX & "/" & Déclarations.UNb
        Call MAJ_Buttons()
    End Sub

    ''' <summary>
    ''' Same as Retour_Select_Ind_EX but stores the result as the parent selection.
    ''' </summary>
    Public Sub Retour_Select_Ind_Parent()
        If Déclarations.Annul Then Exit Sub

        NInd_Sel_PR = 0
        For I As Short = 1 To Déclarations.UNb
            NInd_Sel_PR += Déclarations.T_I_Sin.Ind2(I)
        Next I
        Call Copy_Sel_I(T_I_Sin_Pr, Déclarations.T_I_Sin)
        Acc_Parent.Text = NInd_Sel_PR & "/" & Déclarations.UNb
        Call MAJ_Buttons()
    End Sub

    ''' <summary>
    ''' Runs the whole analysis; NInd_Var stays 0 on success and any other value switches all later
    ''' writing off and leads to the aborted message.
    ''' </summary>
    Private Sub Run_Procs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_Procs.Click
        Dim SNP2(4) As String

        ' Both checks stop before any state changes, so the form stays usable after the message.
        If OUTFile.Checked And Out_File.Text = "No selected file..." Then
            Déclarations.Title = "Missing result file name !"
            Déclarations.Msg = "Select a result file name or uncheck the CheckBox..." & vbNewLine
            Déclarations.DgDef = MsgBoxStyle.Question
            Déclarations.Response = MsgBox(Déclarations.Msg, Déclarations.DgDef, Déclarations.Title)
            Exit Sub
        End If
        If OUTDir.Checked And Out_Dir.Text = "No selected directory..." Then
            Déclarations.Title = "Missing result directory !"
            Déclarations.Msg = "Select a result directory or uncheck the CheckBox..." & vbNewLine
            Déclarations.DgDef = MsgBoxStyle.Question
            Déclarations.Response = MsgBox(Déclarations.Msg, Déclarations.DgDef, Déclarations.Title)
            Exit Sub
        End If


        Dim Ch1 As String
        Dim STr As String
        Dim ST_EX(), ST_P() As String
        Dim Ch_Sp() As String
        Dim I, IL, IL_p, IL2_p, I_p, J_p, I1, I3, IP, J, N, K, Nr, Ns, Ns1, NRecs, NInd_Var As Integer
        Dim ST_Pa() As String
        Dim ST_1_Pa() As String
        Dim Ch_Sp1_Pa() As String
        Dim Lign() As String
        Dim Data() As String
        Dim NumFich As Integer
        Dim NRecsV_I As Long
        Dim NVar As Integer
        Dim GTPos As Short
        Dim C_Pos As Short
        Dim ChrV As Short
        Dim Chro As String
        Dim Fich_In As System.IO.StreamReader
        Dim Chr_Sp() As String
        Dim NVV, NVV_p, ANV_p As Byte
        Dim Sco_p_mini As Double
        Dim Sco_p_maxi As Double
        Dim Sc_P As Double
        Dim Rscore As Double
        Dim Rsc_O As Double
        Dim K21 As Long
        ' Start time, subtracted from Top_End for the elapsed time shown at the end.
        Dim Top_Start As Date = TimeOfDay
        Dim Top_End As Date
        Dim NSC, RSC_Min0 As Integer
        Dim NPR2 As Integer
        Dim Kin() As KS

        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        Dim CountEff, NRecsC As Long

        ' NSC bounds the trio list and RSC_Min0 is the minimum percent gain; with the defaults set
        ' in the Load handler these are 500 and 10.
        NSC = N_SC.SelectedItem
        RSC_Min0 = RSC_Min.SelectedItem
        CountEff = 0
        NRecsC = 0
        Chro = ""
        C_Pos = 0
        ChrV = -1
        ' Kin is indexed like TabInd_EX from 1; entry 0 is not used.
        ReDim Kin(NInd_Sel_EX)

        ' These tables turn a selection rank into the VCF sample number, so TabInd_EX(2)=7 means
        ' the second explained accession is sample 7, read from column 8+7.
        Dim TabInd_EX(NInd_Sel_EX), TabInd_Pa(NInd_Sel_PR) As Integer
        ' Each accession's parent matrix is flattened row by row: cell (r, c) is at
        ' (r-1)*NInd_Sel_PR + c, for 1 to NPR2.
        NPR2 = NInd_Sel_PR * NInd_Sel_PR
        NVar = 0
        For I = 1 To Déclarations.UNb
            If T_I_Sin_EX.Ind2(I) = 1 Then
                NVar += 1
                TabInd_EX(NVar) = I
            End If
        Next I
        NVar = 0
        For I = 1 To Déclarations.UNb
            If T_I_Sin_Pr.Ind2(I) = 1 Then
                NVar += 1
                TabInd_Pa(NVar) = I
            End If
        Next I

        ' One record per explained accession, named after it, holding the parent-by-parent
        ' matrices that the .var writer saves.
        For I = 1 To NInd_Sel_EX
            With Kin(I).PR
                .Chemin = Repert2
                .Nom = "SNP_Kinship_3_" & Déclarations.UName(TabInd_EX(I)) & ".var"
                .Typ = "VAR"
                .V_Short = False
                .Ni = NInd_Sel_PR
                .Nv = NInd_Sel_PR
                Ch1 = DateString & " - " & TimeString & vbNewLine
                Ch1 &= "Kinship variables on file:" & Fich1 & vbNewLine
                Ch1 &= "For accession: " & Déclarations.UName(TabInd_EX(I)) & vbNewLine
                Ch1 &= "saved in file: " & .Nom & vbNewLine
                Ch1 &= CT
                .Comment = Ch1
                ' VL1 counts records where the accession matches the expected genotype and EL1
                ' counts records where the cell was tested; both start at 0 and are indexed from
                ' 1.
                ReDim .VL1(NPR2)
                ReDim .EL1(NPR2)
                ReDim .Id(NInd_Sel_PR)
                ReDim .IdV(NInd_Sel_PR)
                ' Row and column identifiers come from the identifier table so they follow the
                ' identifiers file, not the VCF order.
                For N = 1 To NInd_Sel_PR
                    .Id(N) = IFI.IdId(TabInd_Pa(N))
                    .IdV(N) = IFI.IdId(TabInd_Pa(N)) & "-" & Déclarations.UName(TabInd_Pa(N))
                Next
            End With
        Next

        ' Skips the ## meta lines and stops right after the #CHROM line, so the next loop reads
        ' only data lines.
        Fich_In = New System.IO.StreamReader(Repert1 & "\" & Fich1)
        Do While Fich_In.EndOfStream = False
            Ch1 = Fich_In.ReadLine

            If Microsoft.VisualBasic.Left(Ch1, 2) = "##" Then
            ElseIf Microsoft.VisualBasic.Left(Ch1, 6) = "#CHROM" Then
                Exit Do
            End If

        Loop
        ' Nothing in this procedure sets NInd_Var during the scan, so the ratio pass below runs
        ' unless it has changed.
        NInd_Var = 0
        Do While Fich_In.EndOfStream = False
            Ch1 = Fich_In.ReadLine
            ' CountEff counts every data line, skipped ones included; NRecsC counts only lines
            ' with a GT field.
            CountEff += 1

            ' Lines whose chromosome starts with CHLORO, MITO or CHRUN_RANDOM, in any case, are
            ' passed over without splitting.
            If UCase(Microsoft.VisualBasic.Left(Ch1, 6)) = "CHLORO" Then
                GoTo Suite
            ElseIf UCase(Microsoft.VisualBasic.Left(Ch1, 4)) = "MITO" Then
                GoTo Suite
            ElseIf UCase(Microsoft.VisualBasic.Left(Ch1, 12)) = "CHRUN_RANDOM" Then
                GoTo Suite
            End If

            ' Columns follow the VCF layout: 0 chromosome, 1 position, 3 reference, 4 alternates,
            ' 8 FORMAT, then one column per sample.
            Data = Split(Ch1, vbTab)
            STr = Data(3)

            Chr_Sp = Split(Data(4), ",")

            ' GTPos is the place of GT in the colon-separated FORMAT keys, -1 if absent; each
            ' sample field is split the same way and read at that place.
            Ch_Sp = Split(Data(8), ":")
            GTPos = -1
            If UBound(Ch_Sp) = 0 Then
                If Ch_Sp(0) = "GT" Then GTPos = 0
            Else
                For K = 0 To UBound(Ch_Sp)
                    If Ch_Sp(K) = "GT" Then
                        GTPos = K
                        Exit For
                    End If
                Next K
            End If
            ' Records without a GT key contribute nothing and are not counted in NRecsC.
            If Not GTPos = -1 Then
                ' C_Pos counts chromosome changes in file order, so a chromosome that comes back
                ' later is counted again.
                If Not Chro = Data(0) Then
                    C_Pos += 1
                    ChrV = C_Pos - 1
                    Chro = Data(0)
                End If

                ' Arrays are rebuilt per record so no call from an earlier line survives.
                ReDim ST_P(NInd_Sel_EX)
                ReDim ST_Pa(NInd_Sel_PR)
                For IL = 1 To NInd_Sel_EX
                    ST_1_Pa = Split(Data(8 + TabInd_EX(IL)), ":")
                    ST_P(IL) = ST_1_Pa(GTPos)
                    ' Any call starting with a dot is reduced to a single dot, which the loops
                    ' below treat as missing.
                    If Microsoft.VisualBasic.Left(ST_P(IL), 1) = "." Then ST_P(IL) = "."
                Next IL
                For IL = 1 To NInd_Sel_PR
                    ST_1_Pa = Split(Data(8 + TabInd_Pa(IL)), ":")
                    ' A phased parent call is read as unphased: 1|1 as 1/1.
                    ST_Pa(IL) = Replace(ST_1_Pa(GTPos), "|", "/")
                    If Microsoft.VisualBasic.Left(ST_Pa(IL), 1) = "." Then ST_Pa(IL) = "."
                Next IL

                For IL_p = 1 To NInd_Sel_PR
                    If Not ST_Pa(IL_p) = "." Then
                        ' I_p is the row offset of parent IL_p in the flattened matrix; J_p below
                        ' is that of IL2_p.
                        I_p = NInd_Sel_PR * (IL_p - 1)
                        Ch_Sp1_Pa = Split(ST_Pa(IL_p), "/")
                        NVV_p = UBound(Ch_Sp1_Pa) + 1
                        ' Only parent calls with two alleles are used. IL2_p runs only up to IL_p,
                        ' so each unordered pair, a parent with itself included, is built once per
                        ' record.
                        If NVV_p = 2 Then
                            For IL2_p = 1 To IL_p
                                J_p = NInd_Sel_PR * (IL2_p - 1)
                                If Not ST_Pa(IL2_p) = "." Then
                                    Lign = Split(ST_Pa(IL2_p), "/")
                                    ANV_p = UBound(Lign) + 1
                                    If ANV_p = 2 Then
                                        ' Builds the triploid expected when IL_p gives its whole
                                        ' call and IL2_p one allele, inserting that allele in text
                                        ' order; for IL_p 0/1 and IL2_p 1/1, SNP2(1) and SNP2(2)
                                        ' are both 0/1/1. The order holds when the parent calls
                                        ' are written in ascending order.
                                        If Lign(0) >= Ch_Sp1_Pa(1) Then
                                            SNP2(1) = ST_Pa(IL_p) & "/" & Lign(0)
                                        ElseIf Lign(0) >= Ch_Sp1_Pa(0) Then
                                            SNP2(1) = Ch_Sp1_Pa(0) & "/" & Lign(0) & "/" & Ch_Sp1_Pa(1)
                                        Else
                                            SNP2(1) = Lign(0) & "/" & ST_Pa(IL_p)
                                        End If

                                        If Lign(1) >= Ch_Sp1_Pa(1) Then
                                            SNP2(2) = ST_Pa(IL_p) & "/" & Lign(1)
                                        ElseIf Lign(1) >= Ch_Sp1_Pa(0) Then
                                            SNP2(2) = Ch_Sp1_Pa(0) & "/" & Lign(1) & "/" & Ch_Sp1_Pa(1)
                                        Else
                                            SNP2(2) = Lign(1) & "/" & ST_Pa(IL_p)
                                        End If

                                        ' The reverse case: IL2_p gives its whole call and IL_p
                                        ' one allele; with 0/1 and 1/1, SNP2(3) is 0/1/1 and
                                        ' SNP2(4) is 1/1/1.
                                        If Ch_Sp1_Pa(0) >= Lign(1) Then
                                            SNP2(3) = ST_Pa(IL2_p) & "/" & Ch_Sp1_Pa(0)
                                        ElseIf Ch_Sp1_Pa(0) >= Lign(0) Then
                                            SNP2(3) = Lign(0) & "/" & Ch_Sp1_Pa(0) & "/" & Lign(1)
                                        Else
                                            SNP2(3) = Ch_Sp1_Pa(0) & "/" & ST_Pa(IL2_p)
                                        End If

                                        If Ch_Sp1_Pa(1) >= Lign(1) Then
                                            SNP2(4) = ST_Pa(IL2_p) & "/" & Ch_Sp1_Pa(1)
                                        ElseIf Ch_Sp1_Pa(1) >= Lign(0) Then
                                            SNP2(4) = Lign(0) & "/" & Ch_Sp1_Pa(1) & "/" & Lign(1)
                                        Else
                                            SNP2(4) = Ch_Sp1_Pa(1) & "/" & ST_Pa(IL2_p)
                                        End If

                                        For I = 1 To NInd_Sel_EX
                                            ' An accession is never scored against a pair that
                                            ' contains itself, compared by sample number.
                                            If Not TabInd_EX(I) = TabInd_Pa(IL_p) And Not TabInd_EX(I) = TabInd_Pa(IL2_p) Then
                                                If Not ST_P(I) = "." Then
                                                    ST_EX = Split(ST_P(I), "/")
                                                    NVV = UBound(ST_EX) + 1
                                                    ' Only calls with exactly three alleles are tested;
                                                    ' the match is an exact string comparison with the
                                                    ' slash-joined forms in SNP2.
                                                    If NVV = 3 Then
                                                        ' For a parent paired with itself the four forms
                                                        ' coincide, and only the diagonal cell is updated.
                                                        If IL_p = IL2_p Then
                                                            Kin(I).PR.EL1(I_p + IL2_p) += 1
                                                            For I3 = 1 To 4
                                                                If ST_P(I) = SNP2(I3) Then
                                                                    Kin(I).PR.VL1(I_p + IL2_p) += 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Else
                                                            ' Cell (IL_p, IL2_p) tests IL_p as donor of its
                                                            ' whole call and cell (IL2_p, IL_p) tests IL2_p, so
                                                            ' one record feeds both directions of the pair.
                                                            Kin(I).PR.EL1(I_p + IL2_p) += 1
                                                            For I3 = 1 To 2
                                                                If ST_P(I) = SNP2(I3) Then
                                                                    Kin(I).PR.VL1(I_p + IL2_p) += 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                            Kin(I).PR.EL1(J_p + IL_p) += 1
                                                            For I3 = 3 To 4
                                                                If ST_P(I) = SNP2(I3) Then
                                                                    Kin(I).PR.VL1(J_p + IL_p) += 1
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next I
                                    End If
                                End If
                            Next IL2_p
                        End If
                    End If
                Next IL_p
                NRecsC += 1
                ' Every 2000 data lines the counter shows the current chromosome and position and
                ' the processed totals; the refreshes keep the window drawn during the long loop.
                If CountEff = Int(CountEff / 2000) * 2000 Then
                    Count.Text = Data(0) & " / " & Format(CInt(Data(1)), "N0") & vbNewLine
                    Count.Text &= Format(NRecsC, "N0") & " / " & Format(CountEff, "N0")
                    Count.Refresh()
                    Me.Refresh()
                    TELLAVEL_Main.Refresh()
                End If
            End If
Suite:
        Loop
        Fich_In.Close()

        ' Turns the counts into match ratios between 0 and 1; a cell with no tested record gets 0.
        If NInd_Var = 0 Then
            For IP = 1 To NInd_Sel_EX
                With Kin(IP).PR
                    ReDim .VD1(NPR2)
                    For J = 1 To NPR2
                        K21 = .EL1(J)
                        If K21 > 0 Then
                            .VD1(J) = .VL1(J) / K21
                        Else
                            .VD1(J) = 0
                        End If
                    Next J
                End With
            Next IP
        End If

        If OUTFile.Checked Then
            If NInd_Var = 0 Then
                ' Slots 1 to NSC are used; f is cleared so stale scores from an earlier run cannot
                ' remain.
                ReDim SCs(NSC), OrS(NSC), Sco(NSC)

                ' K is the slot to write next, Nr tracks how far the list has grown, and Rscore is
                ' the score a candidate must exceed: 0 until the list is full, then the lowest
                ' kept score.
                Rscore = 0
                K = 1
                Nr = 0
                For I = 1 To NSC
                    SCs(I).f = 0
                Next I
                For IP = 1 To NInd_Sel_EX
                    With Kin(IP)
                        For J_p = 1 To NInd_Sel_PR
                            ' Ns and Ns1 are the diagonal cells of parents J_p and I_p, their
                            ' self-pair ratios, used as the baselines for the relative score.
                            Ns = (J_p - 1) * NInd_Sel_PR + J_p
                            Sco_p_maxi = .PR.VD1(Ns)
                            For I_p = 1 To J_p
                                Ns1 = (I_p - 1) * NInd_Sel_PR + I_p
                                Sco_p_mini = .PR.VD1(Ns1)
                                ' Each pair with J_p greater than or equal to I_p is visited once
                                ' and both directed cells are checked below.
                                If Not TabInd_EX(IP) = TabInd_Pa(J_p) And Not TabInd_EX(IP) = TabInd_Pa(I_p) Then
                                    ' Cell (J_p, I_p): J_p gives its whole call; cells with no
                                    ' tested record are skipped.
                                    NRecs = (J_p - 1) * NInd_Sel_PR + I_p
                                    NRecsV_I = .PR.EL1(NRecs)
                                    If NRecsV_I > 0 Then
                                        Sc_P = .PR.VD1(NRecs)
                                        If Sc_P > Rscore Then
                                            ' Percent gain over J_p's self-pair ratio: 0.88
                                            ' against a diagonal of 0.8 gives 10, which passes the
                                            ' default minimum; a diagonal cell always gives 0. A
                                            ' zero diagonal gives +Infinity for a positive score.
                                            Rsc_O = 100 * Sc_P / Sco_p_maxi - 100
                                            If Rsc_O >= RSC_Min0 Then
                                                Sco(K) = Sc_P
                                                SCs(K).f = Sc_P
                                                SCs(K).x = TabInd_EX(IP)
                                                SCs(K).i = TabInd_Pa(J_p)
                                                SCs(K).j = TabInd_Pa(I_p)
                                                SCs(K).RSco = Math.Round(Rsc_O, 2)
                                                SCs(K).Sci = Sco_p_maxi
                                                SCs(K).Scj = Sco_p_mini
                                                SCs(K).Eff = NRecsV_I
                                                ' After NSC writes the list is full; from then on
                                                ' each accepted candidate overwrites the lowest
                                                ' score, whose slot is searched again after every
                                                ' write.
                                                If Nr < NSC Then
                                                    K += 1
                                                    Nr = K
                                                Else
                                                    ' 10 is above any ratio, so the search finds the
                                                    ' true minimum and its first slot.
                                                    Rscore = 10
                                                    For I1 = 1 To NSC
                                                        If Sco(I1) < Rscore Then
                                                            Rscore = Sco(I1)
                                                            K = I1
                                                        End If
                                                    Next I1
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' The mirrored cell (I_p, J_p), where I_p gives its whole
                                    ' call, skipped on the diagonal to avoid counting it twice.
                                    If Not J_p = I_p Then
                                        NRecs = (I_p - 1) * NInd_Sel_PR + J_p
                                        NRecsV_I = .PR.EL1(NRecs)
                                        If NRecsV_I > 0 Then
                                            Sc_P = .PR.VD1(NRecs)
                                            If Sc_P > Rscore Then
                                                ' Here the baseline is I_p's self-pair ratio, and i
                                                ' and j are swapped so i is always the parent giving
                                                ' its whole call.
                                                Rsc_O = 100 * Sc_P / Sco_p_mini - 100
                                                If Rsc_O >= RSC_Min0 Then
                                                    Sco(K) = Sc_P
                                                    SCs(K).f = Sc_P
                                                    SCs(K).x = TabInd_EX(IP)
                                                    SCs(K).i = TabInd_Pa(I_p)
                                                    SCs(K).j = TabInd_Pa(J_p)
                                                    SCs(K).RSco = Math.Round(Rsc_O, 2)
                                                    SCs(K).Sci = Sco_p_mini
                                                    SCs(K).Scj = Sco_p_maxi
                                                    SCs(K).Eff = NRecsV_I
                                                    If Nr < NSC Then
                                                        K += 1
                                                        Nr = K
                                                    Else
                                                        Rscore = 10
                                                        For I1 = 1 To NSC
                                                            If Sco(I1) < Rscore Then
                                                                Rscore = Sco(I1)
                                                                K = I1
                                                            End If
                                                        Next I1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    End With
                Next IP
            End If

            ' Rscore stays 0 until the list has been full: K is then the next free slot.
            If Rscore = 0 Then K -= 1
            ' K becomes the number of kept trios: 0 means no trio passed the threshold, code 999;
            ' a partly filled list is trimmed to K; a full list has K = NSC.
            If K = 0 Then
                NInd_Var = 999
            ElseIf Rscore = 0 Then
                ReDim Preserve SCs(K)
            Else
                K = NSC
            End If

            If NInd_Var = 0 Then
                ' Tri_Reel gives the order of the first K scores in OrS, and the rows are written
                ' from position K down to 1 of that order.
                Call Tri_Reel(Sco, OrS, 1, K)

                NumFich = FreeFile()
                FileOpen(NumFich, Repert3 & "\" & Fich3, OpenMode.Output)
                Ch1 = "# order" & vbTab & "X ?" & vbTab & "X Name" & vbTab & "P1" & vbTab & "P1 Name" & vbTab
                Ch1 &= "P2" & vbTab & "P2 Name" & vbTab & "Score" & vbTab & "Eff" & vbTab & "Sc P1" & vbTab & "Sc P2" & vbTab & "RSco"
                Print(NumFich, Ch1 & vbNewLine)
                ' The order column prints the rank N, so the first row carries the largest rank.
                For N = K To 1 Step -1
                    With SCs(OrS(N))
                        Ch1 = N & vbTab & .x & vbTab & Déclarations.UName(.x) & vbTab & .i & vbTab & Déclarations.UName(.i) & vbTab
                        Ch1 &= .j & vbTab & Déclarations.UName(.j) & vbTab & .f & vbTab & .Eff & vbTab & .Sci & vbTab & .Scj & vbTab & .RSco
                    End With
                    Print(NumFich, Ch1 & vbNewLine)
                Next N
                FileClose(NumFich)
            End If
        End If

        If OUTDir.Checked AndAlso NInd_Var = 0 Then
            For IP = 1 To NInd_Sel_EX
                With Kin(IP)
                    ' Each accession is written twice: first its ratio matrix under the .var name,
                    ' then, renamed with -Eff, its tested-record counts; the counts overwrite VD1,
                    ' so the ratios must be written first.
                    Call Ecrit_VarC_New(.PR, NInd_Var)
                    .PR.Nom = "SNP_Kinship_3_" & Déclarations.UName(TabInd_EX(IP)) & "-Eff.var"
                    Ch1 = DateString & " - " & TimeString & vbNewLine
                    Ch1 &= "Kinship counts of variables on file:" & Fich1 & vbNewLine
                    Ch1 &= "For accession: " & Déclarations.UName(TabInd_EX(IP)) & vbNewLine
                    Ch1 &= "saved in file: " & .PR.Nom & vbNewLine
                    Ch1 &= CT
                    .PR.Comment = Ch1
                    For I1 = 1 To NPR2
                        .PR.VD1(I1) = .PR.EL1(I1)
                    Next I1
                    Call Ecrit_VarC_New(.PR, NInd_Var)
                End With
            Next IP
        End If
        ' The identifiers table built in FichId_Click is written only when the new-identifiers
        ' option is chosen and nothing failed.
        If New_ID.Checked AndAlso NInd_Var = 0 Then Ecrit_DonC_New(IFI, NInd_Var)
        Top_End = TimeOfDay
        Me.Cursor = Cursors.Default

        If NInd_Var = 0 Then
            Title = "Kindsip computing procedure completed !"
            Msg = "From VCF file with genotypes: " & File_VCF.Text & vbNewLine
            If OUTDir.Checked Then Msg &= "Accessions results files writen in directory: " & Out_Dir.Text & vbNewLine
            If OUTFile.Checked Then
                Msg &= "Results files writen in file: " & Out_File.Text & vbNewLine
                ' Warns when fewer trios than the list size passed the threshold; K is only
                ' meaningful when the results file option is checked.
                If K < NSC Then
                    Msg = Msg & vbNewLine & "Only " & K & " values with RScore grater than : " & RSC_Min0 & vbNewLine
                    Msg = Msg & vbNewLine & "found on " & NSC & vbNewLine & vbNewLine
                End If
            End If
            Msg &= Format(NRecsC, "#,#") & " records scaned / " & Format(CountEff, "#,#") & vbNewLine
            ' Elapsed time as the difference of OLE dates, shown as hours, minutes and seconds.
            Msg &= " in time of: " & Format(Date.FromOADate(Top_End.ToOADate - Top_Start.ToOADate), "HH:mm:ss")
            DgDef = MsgBoxStyle.Information
            Response = MsgBox(Msg, DgDef, Title)
        Else
            Title = "Kindsip computing procedure aborted !"
            Msg = "From VCF file with genotypes: " & File_VCF.Text & vbNewLine
            Msg &= Format(NRecsC, "#,#") & " records scaned / " & Format(CountEff, "#,#") & vbNewLine
            Msg &= " in time of: " & Format(Date.FromOADate(Top_End.ToOADate - Top_Start.ToOADate), "HH:mm:ss")
            Msg &= vbNewLine & "Error on:" & vbNewLine
            ' 999 marks that no trio passed the minimum; any other non-zero code comes from the
            ' writers.
            If NInd_Var = 999 Then
                Msg &= "No value found of RScore grater than : " & RSC_Min0 & vbNewLine
            Else
                Msg &= "Unknown Error occurs..." & vbNewLine
            End If
            DgDef = MsgBoxStyle.Exclamation
            Response = MsgBox(Msg, DgDef, Title)
        End If
        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
    End Sub

    ''' <summary>
    ''' Chooses the identifiers file: with the new-identifiers option a table is built from the VCF
    ''' sample order and written after the run, otherwise an existing file is read and matched to
    ''' the sample names.
    ''' </summary>
    Private Sub FichId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FichID.Click
        ' Choisir le fichier d'Identifiants

        Dim Ch1 As String = ""

        FichIdent.Text = "No selected file..."
        Call Chx_FichInit(Fich_Opt)

        If New_ID.Checked Then
            Fich_Opt.Filters = "Identifiers (.don)|*.don"
            Fich_Opt.InitDir = Repert4
            ' Default name is the VCF name up to its first dot plus don, so data.vcf gives
            ' data.don; a name without a dot gives just don.
            Fich_Opt.FileName = Microsoft.VisualBasic.Left(Fich1,
                    Microsoft.VisualBasic.InStr(Fich1, ".", CompareMethod.Text)) & "don"
            Fich_Opt.RequireExt = "don"
            Fich_Opt.Ecrit = True
            Fich_Opt.DialogTitle = "Choose identifiers file to create"
            Fich_Opt.CancelError = True
        Else
            Fich_Opt.Filters = "Identifiers (.don)|*.don"
            Fich_Opt.InitDir = Repert4
            Fich_Opt.FileName = Microsoft.VisualBasic.Left(NomFich,
                    Microsoft.VisualBasic.InStr(NomFich, ".", CompareMethod.Text)) & "don"
            Fich_Opt.RequireExt = "don"
            Fich_Opt.DialogTitle = "Choose identifiers file to use"
            Fich_Opt.CancelError = True
        End If

        Dim I, ER As Integer
        Call Chx_Fichier(Fich_Opt, ER)
        If ER Then Exit Sub
        Fich4 = Fich_Opt.FileName
        Call NOMFICHIER(Fich4, Repert4, Fich4, Ch1)
        With IFI
            .Chemin = Repert4
            .Nom = Fich4
            ' New table: one identifier per sample, equal to its column number, with the direct
            ' and inverse maps both the identity.
            If New_ID.Checked Then
                .NiId = UNb
                .Nv = 1

                ReDim .Ident(.Nv, .NiId)
                ReDim .IdId(.NiId)
                ReDim .IdId_Inv(.NiId)

                .Ident(0, 0) = "N° VCF"
                .Ident(1, 0) = "Code VCF"
                For I = 1 To .NiId
                    .Ident(0, I) = CStr(I)
                    .Ident(1, I) = UName(I)
                    .IdId(I) = I
                    .IdId_Inv(I) = I
                Next I
            Else
                ' On failure ER stays set and the file label keeps its empty text, so MAJ_Buttons
                ' keeps the run disabled.
                Call Lect_DonC_New(IFI, UNb, UName, ER)
            End If
        End With
        If ER Then Exit Sub

        FichIdent.Text = Fich4
        Call MAJ_Buttons()

    End Sub

    ''' <summary>
    ''' Shows the VCF name, folder and header lines; Title and Msg are the shared message globals.
    ''' </summary>
    Private Sub Info_Stats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Info_Stats.Click

        Title = "Parameters analysis of current results file"

        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbNewLine & vbNewLine
        Msg &= CT & vbNewLine
        ' Disposing first makes the default instance be recreated before ShowDialog.
        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens a VCF, checks its first line, collects the header and sample names, and resets all
    ''' selections and outputs so nothing from an earlier file stays active.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File.Click
        Dim Ch1 As String = ""
        Dim ChL As String
        Dim Chain() As String
        Dim I As Integer
        Dim NCol As Long
        Dim ER As Integer

        Run_Procs.Enabled = False
        File_VCF.Text = "No selected file..."
        Out_Dir.Text = "No selected directory..."
        Out_File.Text = "No selected file..."
        FichIdent.Text = "No selected file..."
        Sel_ACC.Enabled = False
        Identif.Enabled = False
        GB_Run.Enabled = False

        Call Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Call Chx_Fichier(Fich_Opt, ER)

        If ER Then Exit Sub
        Fich1 = Fich_Opt.FileName
        Call NOMFICHIER(Fich1, Repert1, Fich1, Ch1)

        ' File number 1 is used directly and closed before leaving, whatever the header check
        ' gives.
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)

        ER = 1
        ' ER stays 1 unless the file starts with a VCF fileformat line and a #CHROM line is found.
        If EOF(1) Then ChL = "" Else ChL = LineInput(1)
        If Microsoft.VisualBasic.Left(ChL, 17) = "##fileformat=VCFv" Then
            CT = ""
            Do While Not EOF(1)
                ChL = LineInput(1)
                CT &= ChL & vbNewLine
                If Microsoft.VisualBasic.Left(ChL, 6) = "#CHROM" Then
                    Chain = Split(ChL, vbTab)
                    NCol = UBound(Chain) + 1
                    ' The first 9 columns are fixed, so a #CHROM line with 12 columns gives 3
                    ' samples at columns 9, 10 and 11, which matches Data(8+I) in the run.
                    UNb = NCol - 9
                    ReDim UName(UNb)
                    ReDim NIind_Name(UNb)
                    For I = 1 To UNb
                        UName(I) = Chain(I + 8)
                        NIind_Name(I) = UName(I)
                    Next I

                    ER = 0
                    Exit Do
                End If
            Loop
        Else
            ER = 1
        End If

        FileClose(1)
        If ER Then Exit Sub

        ' A new selection form is made so it starts from the new sample list.
        SelectionI.Dispose()
        SelectionI = Nothing
        SelectionI = New Choix_Individus
        SelectionI.MdiParent = TELLAVEL_Main

        NInd_Sel_EX = 0
        Acc_EX.Text = NInd_Sel_EX & "/" & UNb
        NInd_Sel_PR = 0
        Acc_Parent.Text = NInd_Sel_PR & "/" & UNb

        ' Shared selection list with every sample unselected; Ind0 holds the names and Ind1 and
        ' Indiv the sample numbers.
        With T_I_Sin
            ReDim .Indiv(UNb)
            ReDim .Ind0(UNb)
            ReDim .Ind1(UNb)
            ReDim .Ind2(UNb)
            .Ni = UNb
            .Nti = UNb
            For I = 1 To UNb
                .Ind0(I) = UName(I)
                .Ind1(I) = I
                .Ind2(I) = 0
                .Indiv(I) = I
            Next I
        End With
        Call Copy_Sel_I(T_I_Sin_EX, T_I_Sin)
        Call Copy_Sel_I(T_I_Sin_Pr, T_I_Sin)
        ' Until a directory is chosen the .var files point to the VCF folder.
        Repert2 = Repert1

        File_VCF.Text = Fich1
        Sel_ACC.Enabled = True
    End Sub

    ''' <summary>
    ''' Enables the directory button only while per-accession output is wanted.
    ''' </summary>
    Private Sub OUTDir_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUTDir.CheckedChanged
        If OUTDir.Checked Then
            Output_Dir.Enabled = True
        Else
            Output_Dir.Enabled = False
        End If
        Call MAJ_Buttons()
    End Sub

    ''' <summary>
    ''' Picks the directory for the .var files, starting in the VCF folder.
    ''' </summary>
    Private Sub Output_Dir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Output_Dir.Click
        Dim Ch1 As String = ""
        Dim Ret1 As Windows.Forms.DialogResult

        With TELLAVEL_Main
            .FBDialog.SelectedPath = Repert1
            .FBDialog.Description = "Select or create a directory..."
            Ret1 = .FBDialog.ShowDialog
        End With
        If Ret1 = Windows.Forms.DialogResult.OK Then
            ' The trailing backslash is added here; a cancelled dialog leaves the earlier
            ' directory and label.
            Repert2 = TELLAVEL_Main.FBDialog.SelectedPath & "\"
            Out_Dir.Text = Repert2
            Call MAJ_Buttons()
        End If

    End Sub

    ''' <summary>
    ''' Enables the results-file button only while the results file is wanted.
    ''' </summary>
    Private Sub OUTFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUTFile.CheckedChanged
        If OUTFile.Checked Then
            Output_File.Enabled = True
        Else
            Output_File.Enabled = False
        End If
        Call MAJ_Buttons()
    End Sub

    Private Sub Output_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Output_File.Click
        Dim Ch1 As String = ""

        Call Chx_FichInit(Fich_Opt)
        ' Default name is the VCF name without its last extension plus _SNP_Kinship_3, for example
        ' data.vcf gives data_SNP_Kinship_3.
        Fich_Opt.FileName = Mid$(Fich1, 1, InStrRev(Fich1, ".", -1, CompareMethod.Text) - 1) & "_SNP_Kinship_3"
        Fich_Opt.Filters = "Tabulated text file (.txt)|*.txt"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.RequireExt = "txt"
        Fich_Opt.DialogTitle = "Choose text file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True
        Dim ER As Integer
        Call Chx_Fichier(Fich_Opt, ER)
        If ER Then Exit Sub

        Fich3 = Fich_Opt.FileName
        Call NOMFICHIER(Fich3, Repert3, Fich3, Ch1)
        Out_File.Text = Fich3
        Call MAJ_Buttons()
    End Sub

    ''' <summary>
    ''' On the first showing the VCF dialog opens by itself.
    ''' </summary>
    Private Sub SNP_Kinship_3_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If Init Then
            Init = False
            Call Input_File_Click(Input_File, New EventArgs)
        End If
    End Sub

    Private Sub SNP_Kinship_3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Scales the font by the shared factor FTP and places the form at the top left.
        Me.Font = New Drawing.Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)

        Me.Top = 0
        Me.Left = 0
        Init = True

        Dim I As Integer
        With RSC_Min
            .Items.Clear()
            ' Minimum gain from -40 to 40 percent; index 50 selects 10.
            For I = -40 To 40
                .Items.Add(I)
            Next I
            .SelectedIndex = 50
        End With

        With N_SC
            .Items.Clear()
            ' List sizes from 100 to 4000 in steps of 100; index 4 selects 500.
            For I = 100 To 4000 Step 100
                .Items.Add(I)
            Next I
            .SelectedIndex = 4
        End With
    End Sub

    ''' <summary>
    ''' Opens the selection form on the current explain list; Annul is set True first so
    ''' Retour_Select_Ind_EX returns early while it stays True.
    ''' </summary>
    Private Sub Sel_Acc_To_Explain_Click(sender As System.Object, e As System.EventArgs) Handles Sel_Acc_To_Explain.Click
        ' The shared list is loaded from the explain list so the form opens with the earlier
        ' choice.
        Copy_Sel_I(T_I_Sin, T_I_Sin_EX)
        NomFich = Fich1
        Annul = True
        T_Appelant = "SNP_Kinship_3_EX"
        SelectionI.Text = "Selection of triploid Accessions to explain"
        SelectionI.Show()
    End Sub

    ''' <summary>
    ''' Same as Sel_Acc_To_Explain_Click for the parent list, with its own T_Appelant value and
    ''' title.
    ''' </summary>
    Private Sub Sel_Acc_Parent_Click(sender As System.Object, e As System.EventArgs) Handles Sel_Acc_Parent.Click
        Copy_Sel_I(T_I_Sin, T_I_Sin_Pr)
        NomFich = Fich1
        Annul = True
        T_Appelant = "SNP_Kinship_3_Parent"
        SelectionI.Text = "Selection of diploid Accessions to test as parents"
        SelectionI.Show()
    End Sub
End Class
