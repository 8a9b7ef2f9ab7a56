' Scores how well each selected accession's genotypes in a VCF file can be explained as an
' offspring of each pair of selected candidate parents, and writes the results. Input_File_Click
' reads the VCF header into UNb, UName and CT. The Sel_Acc_* handlers and the Retour_Select_Ind_*
' callbacks fill the EX (accessions to explain) and Pr (candidate parents) selections through the
' shared T_I_Sin. FichId_Click builds or loads the identifier table IFI. MAJ_Buttons enables each
' step only after the earlier ones, so Run_Procs_Click can count on both selections, IFI and at
' least one output target. Option Compare Text makes every string =, <> and >= below a
' case-insensitive text comparison, including the genotype matching and allele ordering in
' Run_Procs_Click.
Option Compare Text

Partial Friend Class SNP_Kinship_2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fich1/Repert1 are set by NOMFICHIER from the chosen VCF path and are joined back as Repert1
    ''' &amp; "\" &amp; Fich1 to open it; Fich3/Repert3 and Fich4/Repert4 do the same for the
    ''' summary file and the identifier file.
    ''' </summary>
    Private Fich1 As String
    Private Fich3 As String
    Private Fich4 As String
    Private NFich As String
    Private Repert1 As String
    ''' <summary>
    ''' Repert2 is where the per-accession matrices go: Input_File_Click sets it to Repert1, and
    ''' Output_Dir_Click sets it to the chosen folder with a trailing backslash.
    ''' </summary>
    Private Repert2 As String
    Private Repert3 As String
    Private Repert4 As String
    Private Di As Boolean
    Private Cur_Chr As Integer
    Private NChr As Integer
    Private NbChr As Integer
    ''' <summary>
    ''' Load sets this True and Shown clears it, so the VCF dialog opens by itself only on the first
    ''' display.
    ''' </summary>
    Private Init As Boolean = True
    Private SelectionI As New Choix_Individus
    Private T_I_Sin_L As New T_SIndividus
    ''' <summary>
    ''' These hold the EX and parent selections between uses of the selector, which itself works on
    ''' the shared T_I_Sin; each selection is copied in before the selector is shown and back out in
    ''' the matching Retour_Select_Ind_* callback.
    ''' </summary>
    Private T_I_Sin_EX As New T_SIndividus
    Private T_I_Sin_Pr As New T_SIndividus
    ''' <summary>
    ''' Sums of the Ind2 flags of each selection; MAJ_Buttons needs at least one accession to
    ''' explain and at least two parents.
    ''' </summary>
    Private NInd_Sel_EX As Integer
    Private NInd_Sel_PR As Integer
    Private NInd_Sel As Integer
    Private NIind_Name() As String
    ''' <summary>
    ''' SCs, Sco and OrS make up the top-score table of Run_Procs_Click: slot k of SCs and Sco
    ''' describe the same kept triple, and OrS receives the order used to write them out.
    ''' </summary>
    Private SCs() As SC
    Private Sco() As Double
    Private OrS() As Integer
    ''' <summary>
    ''' Filled by FichId_Click; Run_Procs_Click reads IdId for each selected parent to label the
    ''' matrix rows.
    ''' </summary>
    Public IFI As New Ifiant
    ''' <summary>
    ''' VCF header lines after the fileformat line, up to and including #CHROM, appended to the
    ''' comment of every written matrix.
    ''' </summary>
    Private CT As String

    ''' <summary>
    ''' One VarAFTD per accession to explain; its Ni×Nv arrays are indexed by parent pairs.
    ''' </summary>
    Structure KS
        Dim PR As VarAFTD
    End Structure
    ''' <summary>
    ''' x, i and j hold VCF sample numbers (IndNa/IndNv values), so they index UName directly; in
    ''' Run_Procs_Click, i and Sci come from the outer parent loop, and j and Scj from the inner
    ''' one.
    ''' </summary>
    Structure SC
        Dim x As Integer        'Individu (indice)
        Dim i As Integer        'Parent i (indice)
        Dim j As Integer        'Parent j (indice)
        Dim c As Double         'Score i+j dans le parent x
        Dim Eff As Int64        'Effectif où i et j sans SNP en même temps
        Dim Sci As Double       'Score A du parent i
        Dim Scj As Double       'Score A du parent J
        Dim RSco As Single      'Relative Score
    End Structure
    ''' <summary>
    ''' Orders SCs(D..F) by ascending c as a merge sort that leaves SCs in place and writes
    ''' positions into OrS(D..F): each half is ordered (recursively when it has more than two
    ''' entries, directly when it has two), then the two ordered halves are merged.
    ''' </summary>
    Private Sub Tri_SC(ByVal D As Integer, ByVal F As Integer)

        Dim p As Integer
        Dim m As Integer
        Dim m2 As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim OrS0() As Integer

        ' Example: D=1, F=5 gives m = 0 + Int(5/2) = 2, so the left half is 1..2 and the right
        ' half 3..5; with an odd count the left half is the smaller one.
        m = (D - 1) + Int((F + 1 - D) / 2)   ' m est le pivot
        m2 = m + 1
        If m + 1 - D > 2 Then
            Tri_SC(D, m)
        ElseIf (m + 1 - D) > 1 Then
            ' A two-entry half is ordered by writing the two raw positions into OrS, swapped when
            ' the first c is larger.
            If SCs(D).c > SCs(D + 1).c Then
                OrS(D) = D + 1
                OrS(D + 1) = D
            Else
                OrS(D) = D
                OrS(D + 1) = D + 1
            End If
        Else
            OrS(D) = D
        End If
        If F - m2 + 1 > 2 Then
            Tri_SC(m2, F)
        ElseIf (F + 1 - m2) > 1 Then
            If SCs(m2).c > SCs(m2 + 1).c Then
                OrS(m2) = m2 + 1
                OrS(m2 + 1) = m2
            Else
                OrS(m2) = m2
                OrS(m2 + 1) = m2 + 1
            End If
        End If
        ' The merge reads the halves from a snapshot, because it overwrites OrS(D..F) while it
        ' still needs the halves' earlier order.
        ReDim OrS0(UBound(OrS))
        For i = 1 To UBound(OrS)
            OrS0(i) = OrS(i)
        Next i
        ' Example with c = 5, 2, 7 at positions 1..3: the left half is {1} and the right half is
        ' {2, 3}; the merge takes 2 (c=2), then 1 (c=5), then 3 (c=7), so OrS(1..3) = 2, 1, 3.
        i = D
        j = m2
        k = D
        Do
            If j > F Then
                p = 0
            ElseIf SCs(OrS0(i)).c <= SCs(OrS0(j)).c And i < m2 Then
                p = 0
            Else
                p = 1
            End If
            Select Case p
                Case 0
                    OrS(k) = OrS0(i)
                    i = i + 1
                Case 1
                    OrS(k) = OrS0(j)
                    j = j + 1
            End Select
            k = k + 1
        Loop While k < F + 1
    End Sub

    ''' <summary>
    ''' Recomputes which controls are usable from the selection counts and the label texts, which
    ''' keep their "No selected ..." wording until a file or folder has been chosen.
    ''' </summary>
    Private Sub MAJ_Buttons()

        Dim OK As Boolean

        OK = False
        GB_Run.Enabled = False
        Identif.Enabled = False
        Run_Procs.Enabled = False

        ' Run_Procs stays disabled unless a checked output option also has its target chosen; with
        ' both options checked, either one with a target is enough here, and Run_Procs_Click then
        ' rejects a checked option that lacks its target.
        If NInd_Sel_EX > 0 AndAlso NInd_Sel_PR > 1 Then
            Identif.Enabled = True
            If FichIdent.Text <> "No selected file..." Then
                GB_Run.Enabled = True
                If OUTFile.Checked Then
                    If Out_File.Text <> "No selected file..." Then OK = True
                End If
                If OUTDir.Checked Then
                    If Out_Dir.Text <> "No selected directory..." Then OK = True
                End If

            End If
        End If

        If OK Then
            Run_Procs.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Called with the selector's result in T_I_Sin; it recounts the EX selection, keeps it in
    ''' T_I_Sin_EX and refreshes the buttons.
    ''' </summary>
    Sub Retour_Select_Ind_EX()

        Dim i As Int16

        ' Sel_Acc_To_Explain_Click sets Annul True before showing the selector, so the selection
        ' is kept only when Annul is no longer True on return.
        If Annul Then Exit Sub

        NInd_Sel_EX = 0
        ' Ind2 holds 0 or 1 per VCF sample, as set in Input_File_Click, so the sum is the number
        ' selected.
        For i = 1 To UNb
            NInd_Sel_EX = NInd_Sel_EX + T_I_Sin.Ind2(i)
        Next

        ' Vu qu'on ne peut choisir qu'un sous-groupe, il est inutile ici de réinitialiser 
        Copy_Sel_I(T_I_Sin_EX, T_I_Sin)
        Acc_EX.Text = NInd_Sel_EX & "/" & UNb

        MAJ_Buttons()

    End Sub
    ''' <summary>
    ''' Same as Retour_Select_Ind_EX, but for the candidate parents kept in T_I_Sin_Pr.
    ''' </summary>
    Sub Retour_Select_Ind_Parent()

        Dim i As Int16

        If Annul Then Exit Sub

        NInd_Sel_PR = 0
        For i = 1 To UNb
            NInd_Sel_PR = NInd_Sel_PR + T_I_Sin.Ind2(i)
        Next

        ' Vu qu'on ne peut choisir qu'un sous-groupe, il est inutile ici de réinitialiser 
        Copy_Sel_I(T_I_Sin_Pr, T_I_Sin)
        Acc_Parent.Text = NInd_Sel_PR & "/" & UNb

        MAJ_Buttons()

    End Sub
    ''' <summary>
    ''' Streams the VCF data lines once, counting in KS for every accession x and every parent pair
    ''' (i ≤ j) how often x's genotype could be inherited from i and j. It then turns the counts
    ''' into ratios and writes the chosen outputs.
    ''' </summary>
    Private Sub Run_Procs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_Procs.Click

        Dim Ch, CHX As String
        Dim i, j, ii As Int32
        Dim T_Val() As String
        Dim GT As String

        ' Delaration des triangles KS et KINSHIP
        Dim KS() As KS
        Dim Code_GT(4) As String
        Dim Pi As Int32
        Dim Pos_GT_I As Int16
        Dim T_GT() As String
        Dim T_GTi() As String
        Dim NbHi As Byte
        Dim NbHj As Byte
        Dim C As Integer
        Dim NChr_lue As Int64
        Dim Np As Int16
        Dim IX_Chr As Int16
        Dim TXc() As String
        Dim Tic() As String
        Dim RX As Int32
        Dim SX As Int32
        Dim TGT() As String
        Dim T_GTt() As String
        Dim Effs As Int64
        Dim NbHc2 As Byte
        Dim NbX As Int32
        Dim VDi As Double
        Dim VDj As Double
        Dim Ri As Double
        Dim Rj As Double
        Dim RS As Double
        Dim Nac As Int64
        Dim x As Int32
        Dim SC_Max As Integer               ' Scores conserves
        Dim Min_RS As Integer               ' RO minimal atteint pour que les résultast soient conserves dans l'analyse
        Dim Nb_K As Int32                   ' Nombre de variables créés
        Dim IX_SC_En As Int32               ' Indice du dernier score enregistré
        Dim Sco_Mi As Double                ' Plus petit score connu
        Dim Start_Time As Date
        Dim End_Time As Date
        Dim Err_Proc As Integer
        Dim IndNa(), IndNv() As Int32
        Dim FPR As Integer

        Dim D_Fields() As String
        Dim Fich_Stream As System.IO.StreamReader


        If OUTFile.Checked And Out_File.Text = "No selected file..." Then
            Title = "Missing result file name !"
            Msg = "Select a result file name or uncheck the CheckBox..." & vbCrLf
            DgDef = MsgBoxStyle.Question
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If

        If OUTDir.Checked And Out_Dir.Text = "No selected directory..." Then
            Title = "Missing result directory !"
            Msg = "Select a result directory or uncheck the CheckBox..." & vbCrLf
            DgDef = MsgBoxStyle.Question
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If

        Start_Time = TimeOfDay
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True

        ' The combo boxes hold integers; their Load defaults are 500 kept scores and a minimum
        ' RScore of 10.
        SC_Max = N_SC.SelectedItem
        Min_RS = RSC_Min.SelectedItem

        ' Variables de compatage d'application de l'algorithme
        NChr_lue = 0
        Nac = 0

        ' Variables internes
        CHX = ""                            ' Chrom/Pop de l'enregistrement encours de lecture
        Np = 0
        IX_Chr = -1
        ' KS, IndNa and IndNv are used from index 1; IndNa(C) and IndNv(C) turn a position in the
        ' EX or parent selection into a VCF sample number.
        ReDim KS(NInd_Sel_EX)               ' Initialisation du tableau de variables à 0
        ReDim IndNa(NInd_Sel_EX)
        ReDim IndNv(NInd_Sel_PR)
        ' Each pair matrix is NInd_Sel_PR × NInd_Sel_PR; the pair (outer j, inner i) is stored at
        ' (j-1)*NInd_Sel_PR + i. With 3 parents, pair (j=3, i=2) is cell 8.
        NbX = NInd_Sel_PR * NInd_Sel_PR

        ' Ajustements
        C = 0
        ' Example: if samples 2 and 5 are the only ones flagged in T_I_Sin_EX, IndNa(1) = 2 and
        ' IndNa(2) = 5.
        For i = 1 To UNb
            If T_I_Sin_EX.Ind2(i) = 1 Then
                C = C + 1
                IndNa(C) = i
            End If
        Next
        C = 0
        For i = 1 To UNb
            If T_I_Sin_Pr.Ind2(i) = 1 Then
                C = C + 1
                IndNv(C) = i
            End If
        Next
        ' On prépare l'enregistrement des matrices KS
        For C = 1 To NInd_Sel_EX
            With KS(C).PR
                .Chemin = Repert2
                .Nom = "SNP_Kinship_2_" & UName(IndNa(C)) & ".var"
                .Typ = "VAR"
                .V_Short = False
                .Ni = NInd_Sel_PR
                .Nv = NInd_Sel_PR

                ' Info sur les paramètres
                Ch = DateString & " - " & TimeString & vbCrLf
                Ch = Ch & "Kinship variables on file:" & Fich1 & vbCrLf
                Ch = Ch & "For accession: " & UName(IndNa(C)) & vbCrLf
                Ch = Ch & "saved in file: " & .Nom & vbCrLf
                Ch = Ch & CT

                .Comment = Ch
                ' VL1 counts the sites where x matched one of the pair's genotypes and EL1 the
                ' sites where the comparison was possible; both start at zero for each run.
                ReDim .VL1(NbX)
                ReDim .EL1(NbX)
                ReDim .Id(NInd_Sel_PR)
                ReDim .IdV(NInd_Sel_PR)
                For i = 1 To NInd_Sel_PR
                    ' IFI must already be loaded by FichId_Click, which MAJ_Buttons guarantees
                    ' before Run_Procs can be clicked.
                    .Id(i) = IFI.IdId(IndNv(i))
                    .IdV(i) = IFI.IdId(IndNv(i)) & "-" & UName(IndNv(i))
                Next
            End With
        Next
        ' Skips the meta-information lines so that the next loop starts on the first data line
        ' after #CHROM.
        Fich_Stream = New System.IO.StreamReader(Repert1 & "\" & Fich1)
        Do While Fich_Stream.EndOfStream = False
            Ch = Fich_Stream.ReadLine
            If Strings.Left(Ch, 2) = "##" Then
                ' nothing to do...
            ElseIf Strings.Left(Ch, 6) = "#CHROM" Then
                Exit Do
            End If
        Loop
        Err_Proc = 0
        ' Lecture des SNPs
        Do While Fich_Stream.EndOfStream = False
            ' NChr_lue counts every data line read, including the chloroplast, mitochondrial and
            ' unplaced lines skipped just below.
            Ch = Fich_Stream.ReadLine
            NChr_lue = NChr_lue + 1
            If UCase(Strings.Left(Ch, 6)) = "CHLORO" Then
            Else
                If UCase(Strings.Left(Ch, 4)) = "MITO" Then
                Else
                    If UCase(Strings.Left(Ch, 12)) = "CHRUN_RANDOM" Then
                    Else
                        ' Evaluation si on traite le SNP
                        D_Fields = Split(Ch, Chr(9))
                        GT = D_Fields(3)
                        T_Val = Split(D_Fields(4), ",")
                        T_GT = Split(D_Fields(8), ":")
                        Pos_GT_I = -1
                        ' Pos_GT_I becomes the position of GT among the FORMAT keys; a line
                        ' without GT stays at -1 and is ignored.
                        If UBound(T_GT) = 0 Then
                            If T_GT(0) = "GT" Then
                                Pos_GT_I = 0
                            End If
                        Else
                            For i = 0 To UBound(T_GT)
                                If T_GT(i) = "GT" Then
                                    Pos_GT_I = i
                                    Exit For
                                End If
                            Next
                        End If

                        If Pos_GT_I <> -1 Then
                            ' Ce sont les SNP utiles
                            If CHX <> D_Fields(0) Then
                                Np = Np + 1
                                IX_Chr = Np - 1                         ' Nouveau chromosome
                                CHX = D_Fields(0)
                            End If
                            ReDim TXc(NInd_Sel_EX)
                            ReDim Tic(NInd_Sel_PR)
                            For i = 1 To NInd_Sel_EX
                                T_GTt = Split(D_Fields(IndNa(i) + 8), ":")
                                TXc(i) = T_GTt(Pos_GT_I)
                                ' Any genotype starting with "." is reduced to "." so that one
                                ' test covers every missing call.
                                If Strings.Left(TXc(i), 1) = "." Then TXc(i) = "."
                            Next
                            For i = 1 To NInd_Sel_PR
                                T_GTt = Split(D_Fields(IndNv(i) + 8), ":")
                                Tic(i) = T_GTt(Pos_GT_I)
                                If Strings.Left(Tic(i), 1) = "." Then Tic(i) = "."
                            Next

                            ' Only the lower triangle is filled: i runs from 1 to j, so the pair
                            ' (j, i) is counted once, and i = j is the pair of a parent with
                            ' itself.
                            For j = 1 To NInd_Sel_PR
                                If Tic(j) <> "." Then
                                    ' S'il y a au moins une donnée, on évalue si chaque autre individu X s'accorde avec les combinaisons possibles d'haplotype
                                    ' et on le compte
                                    RX = NInd_Sel_PR * (j - 1)
                                    T_GT = Split(Tic(j), "/")
                                    NbHi = UBound(T_GT) + 1
                                    ' Genotypes with more than two "/"-separated parts are
                                    ' skipped; the pair genotypes below are built from the first
                                    ' and last characters of each parent's string.
                                    If NbHi <= 2 Then
                                        For i = 1 To j
                                            SX = NInd_Sel_PR * (i - 1)
                                            If Tic(i) <> "." Then
                                                ' Le parent j est phasé
                                                T_GTi = Split(Tic(i), "/")
                                                NbHj = UBound(T_GTi) + 1
                                                If NbHj <= 2 Then
                                                    ' Code_GT(1..4) are the four combinations of one
                                                    ' allele from each parent, with the smaller allele
                                                    ' written first. Example: j = "0/1", i = "1/1" gives
                                                    ' "0/1", "0/1", "1/1", "1/1", so x = "0/1" or "1/1"
                                                    ' counts as a match and x = "0/0" does not.
                                                    If Strings.Left(Tic(i), 1) >= Strings.Left(Tic(j), 1) Then
                                                        Code_GT(1) = Strings.Left(Tic(j), 1) & "/" & Strings.Left(Tic(i), 1)
                                                    Else
                                                        Code_GT(1) = Strings.Left(Tic(i), 1) & "/" & Strings.Left(Tic(j), 1)
                                                    End If
                                                    If Strings.Right(Tic(i), 1) >= Strings.Left(Tic(j), 1) Then
                                                        Code_GT(2) = Strings.Left(Tic(j), 1) & "/" & Strings.Right(Tic(i), 1)
                                                    Else
                                                        Code_GT(2) = Strings.Right(Tic(i), 1) & "/" & Strings.Left(Tic(j), 1)
                                                    End If
                                                    If Strings.Left(Tic(i), 1) >= Strings.Right(Tic(j), 1) Then
                                                        Code_GT(3) = Strings.Right(Tic(j), 1) & "/" & Strings.Left(Tic(i), 1)
                                                    Else
                                                        Code_GT(3) = Strings.Left(Tic(i), 1) & "/" & Strings.Right(Tic(j), 1)
                                                    End If
                                                    If Strings.Right(Tic(i), 1) >= Strings.Right(Tic(j), 1) Then
                                                        Code_GT(4) = Strings.Right(Tic(j), 1) & "/" & Strings.Right(Tic(i), 1)
                                                    Else
                                                        Code_GT(4) = Strings.Right(Tic(i), 1) & "/" & Strings.Right(Tic(j), 1)
                                                    End If

                                                    For x = 1 To NInd_Sel_EX
                                                        ' An accession is never scored against a pair that
                                                        ' contains itself.
                                                        If Not IndNa(x) = IndNv(j) And Not IndNa(x) = IndNv(i) Then
                                                            If TXc(x) <> "." Then
                                                                TGT = Split(TXc(x), "/")
                                                                NbHc2 = UBound(TGT) + 1
                                                                ' Only genotypes of x with exactly two "/"-separated
                                                                ' parts enter the counts, so they can be compared
                                                                ' with the "a/b" form of Code_GT.
                                                                If NbHc2 = 2 Then
                                                                    ' L'individu Xi et j sont phasés
                                                                    KS(x).PR.EL1(RX + i) = KS(x).PR.EL1(RX + i) + 1
                                                                    For ii = 1 To 4
                                                                        ' Exit For stops at the first match, so duplicate
                                                                        ' entries in Code_GT add at most one to VL1.
                                                                        If TXc(x) = Code_GT(ii) Then
                                                                            KS(x).PR.VL1(RX + i) = KS(x).PR.VL1(RX + i) + 1
                                                                            Exit For
                                                                        End If
                                                                    Next
                                                                End If ' Xi est Phasé
                                                            End If ' Xi est disponible
                                                        End If ' Xi n'est ni j ni i
                                                    Next ' Boucle SC Explained
                                                End If  ' j est phasé
                                            End If ' Xi et/ou j est (sont) disponibleS
                                        Next ' boucle Sc parents
                                    End If ' i est phasé
                                End If
                            Next  ' Boucle du parent j
                            Nac = Nac + 1
                            ' True when NChr_lue is a multiple of 2000, but it is tested only
                            ' after a processed line, so a multiple reached on a skipped line
                            ' shows no progress.
                            If NChr_lue = Int(NChr_lue / 2000) * 2000 Then
                                Count.Text = D_Fields(0) & " / " & Format(CInt(D_Fields(1)), "N0") & vbCrLf
                                Count.Text = Count.Text & Format(Nac, "N0") & " / " & Format(NChr_lue, "N0")
                                Count.Refresh()
                                Refresh()
                                TELLAVEL_Main.Refresh()
                            End If
                        End If  ' fin de traitement d'un snp
                    End If
                End If
            End If
        Loop
        ' Fin de lecture des snps
        Fich_Stream.Close()
        ' On a tout lu, on calcule les RO Proba
        If Err_Proc = 0 Then
            ' VD1 is the share of comparable sites where x matched, between 0 and 1 since VL1
            ' never exceeds EL1; a pair with no comparable site gets 0.
            For C = 1 To NInd_Sel_EX
                With KS(C).PR
                    ReDim .VD1(NbX)
                    For j = 1 To NbX
                        Effs = .EL1(j)
                        If Effs > 0 Then
                            .VD1(j) = .VL1(j) / Effs
                        Else
                            .VD1(j) = 0
                        End If
                    Next
                End With
            Next
        End If
        ' On enregistre si on veut .......
        If OUTFile.Checked Then
            If Err_Proc = 0 Then
                ReDim SCs(SC_Max)
                ReDim OrS(SC_Max)
                ReDim Sco(SC_Max)
                Sco_Mi = 0
                ' IX_SC_En is the slot the next kept triple is written to; Sco_Mi is the score a
                ' new triple must beat, and it stays 0 while free slots remain.
                IX_SC_En = 1
                ' Initialisation des tableaux
                For j = 1 To SC_Max
                    SCs(j).c = 0
                Next
                For C = 1 To NInd_Sel_EX
                    With KS(C).PR
                        For j = 1 To NInd_Sel_PR
                            ' Gestion de la diagonale des couples i = j
                            i = (j - 1) * NInd_Sel_PR + j
                            VDj = .VD1(i)

                            For i = 1 To j
                                ' Test si X est déjà pris
                                If IndNa(C) <> IndNv(j) And IndNa(C) <> IndNv(i) Then
                                    Pi = (j - 1) * NInd_Sel_PR + i
                                    Effs = .EL1(Pi)
                                    If Effs <> 0 Then
                                        ' Il y a des données, on évalus le score
                                        VDi = .VD1(Pi)
                                        ' Before the table fills, any VDi above 0 passes;
                                        ' afterwards, only a score above the smallest kept score
                                        ' passes.
                                        If VDi > Sco_Mi Then
                                            ' Il y a au min 1 individu x pour lequel i "peut" s'accorder avec j taux supérieur à  Sco_Mi
                                            Pi = (i - 1) * NInd_Sel_PR + i
                                            Rj = .VD1(Pi)
                                            If VDj > Rj Then
                                                Ri = VDj
                                            Else
                                                Ri = Rj
                                            End If
                                            ' Calcule du RScore
                                            RS = 100 * VDi / Ri - 100
                                            ' RS is the gain in percent of the pair over the
                                            ' better of the two parents alone. Example: VDi = 0.9
                                            ' with self ratios 0.8 and 0.75 gives 100*0.9/0.8 -
                                            ' 100 = 12.5, which is kept with the default minimum
                                            ' of 10.
                                            If RS >= Min_RS Then
                                                Sco(IX_SC_En) = VDi
                                                With SCs(IX_SC_En)
                                                    .c = VDi
                                                    .x = IndNa(C)
                                                    .i = IndNv(j)
                                                    .j = IndNv(i)
                                                    .RSco = RS
                                                    .Sci = VDj
                                                    .Scj = Rj
                                                    .Eff = Effs
                                                End With
                                                ' Example with SC_Max = 3: slots 1 and 2 are filled
                                                ' in turn (Nb_K becomes 2, then 3); the write to
                                                ' slot 3 finds Nb_K = 3, so from then on each new
                                                ' triple overwrites the slot holding the smallest
                                                ' score, which is searched again after every write.
                                                If Nb_K < SC_Max Then
                                                    ' On continu à incrémenter
                                                    IX_SC_En = IX_SC_En + 1
                                                    Nb_K = IX_SC_En
                                                Else
                                                    ' le tableau est saturé, il faut chercher la place du prochain
                                                    ' Déterminer le plus petit
                                                    Sco_Mi = 10                 ' Plus grand score detecté le plus petit scores conserves
                                                    For x = 1 To SC_Max         ' Recherche du plus petit score
                                                        If Sco(x) < Sco_Mi Then
                                                            Sco_Mi = Sco(x)
                                                            IX_SC_En = x
                                                        End If
                                                    Next
                                                End If

                                            End If ' Score > Sco_Mi
                                        End If  ' D calculable
                                    End If ' A disponible
                                End If ' X différent des ascendants

                            Next ' Parent j'

                        Next ' Variable suivante i
                    End With ' Kinship(C)

                Next ' Boucle X
            End If

            ' Sco_Mi stays 0 until the table has been full: IX_SC_En is then the next free slot.
            If Sco_Mi = 0 Then IX_SC_En -= 1
            ' No triple reached the RScore threshold, so no summary is written and the run is
            ' reported as aborted.
            If IX_SC_En = 0 Then
                Err_Proc = 999
            ElseIf Sco_Mi = 0 Then
                ' A table that never filled is cut to its IX_SC_En used slots before sorting.
                ReDim Preserve SCs(IX_SC_En)
            Else
                IX_SC_En = SC_Max
            End If
            ' Enregistre le fichier de syntèse des Scores
            If Err_Proc = 0 Then
                ' Tri_Reel receives the kept scores and OrS over slots 1..IX_SC_En; the loop below
                ' reads OrS from its last position back to the first.
                Call Tri_Reel(Sco, OrS, 1, IX_SC_En)
                FPR = FreeFile()
                FileOpen(FPR, Repert3 & "\" & Fich3, OpenMode.Output, , OpenShare.Default)
                ' Ecriture de l'entête de colonne
                Ch = "# order" & vbTab & "X ?" & vbTab & "X Name" & vbTab & "P1" & vbTab & "P1 Name" & vbTab & "P2" & vbTab & "P2 Name" & vbTab & "Score" & vbTab & "Eff" & vbTab & "Sc P1" & vbTab & "Sc P2" & vbTab & "RSco"
                Print(FPR, Ch & vbCrLf)
                For j = IX_SC_En To 1 Step -1
                    i = OrS(j)
                    With SCs(i)
                        ' Columns: rank, then the accession and the two parents, each as VCF
                        ' number and name, then the pair score, the count of comparable sites, the
                        ' two self-pair scores and the RScore.
                        Ch = j & vbTab & .x & vbTab & UName(.x) & vbTab & .i & vbTab & UName(.i) & vbTab & .j & vbTab & UName(.j) & vbTab
                        Ch = Ch & .c & vbTab & .Eff & vbTab & .Sci & vbTab & .Scj & vbTab & .RSco
                    End With
                    Print(FPR, Ch & vbCrLf)
                Next
                FileClose(FPR)
            End If
        End If

        ' On enregistre les matrices si on veut .......
        If OUTDir.Checked AndAlso Err_Proc = 0 Then
            For C = 1 To NInd_Sel_EX
                With KS(C).PR
                    ' The ratio matrix is written first; VD1 is then overwritten with the EL1
                    ' counts and written again under an "-Eff" name, so these two writes must stay
                    ' in this order.
                    Call Ecrit_VarC_New(KS(C).PR, Err_Proc)
                    ' Info sur les paramètres
                    .Nom = "SNP_Kinship_2_" & UName(IndNa(C)) & "-Eff.var"
                    Ch = DateString & " - " & TimeString & vbCrLf
                    Ch = Ch & "Kinship counts of variables on file:" & Fich1 & vbCrLf
                    Ch = Ch & "For accession: " & UName(IndNa(C)) & vbCrLf
                    Ch = Ch & "saved in file: " & .Nom & vbCrLf
                    Ch = Ch & CT
                    .Comment = Ch
                    For i = 1 To NbX
                        .VD1(i) = .EL1(i)
                    Next
                    Call Ecrit_VarC_New(KS(C).PR, Err_Proc)
                End With
            Next
        End If
        ' Only with New_ID checked is the table built in FichId_Click saved as a new identifier
        ' file.
        If New_ID.Checked AndAlso Err_Proc = 0 Then Ecrit_DonC_New(IFI, Err_Proc)
        End_Time = TimeOfDay()
        Cursor = Cursors.Default

        If Err_Proc = 0 Then
            Title = "Kindsip computing procedure completed !"
            Msg = "From VCF file with genotypes: " & File_VCF.Text & vbCrLf
            If OUTDir.Checked Then
                Msg = Msg & "Accessions results files writen in directory: " & Out_Dir.Text & vbCrLf
            End If
            If OUTFile.Checked Then
                Msg = Msg & "Results files writen in file: " & Out_File.Text & vbCrLf
                If IX_SC_En < SC_Max Then
                    Msg = Msg & vbCrLf & "Only " & IX_SC_En & " values with RScore grater than : " & Min_RS & vbCrLf
                    Msg = Msg & vbCrLf & "found on " & SC_Max & vbCrLf & vbCrLf
                End If
            End If
            Msg = Msg & Format(Nac, "#,#") & " records scaned / " & Format(NChr_lue, "#,#") & vbCrLf
            ' The difference of the OLE Automation dates is shown as a time of day, giving elapsed
            ' hours, minutes and seconds.
            Msg = Msg & " in time of: " & Format(Date.FromOADate(End_Time.ToOADate - Start_Time.ToOADate), "HH:mm:ss")
            DgDef = MsgBoxStyle.Information
            Response = MsgBox(Msg, DgDef, Title)
        Else
            Title = "Kindsip computing procedure aborted !"
            Msg = "From VCF file with genotypes: " & File_VCF.Text & vbCrLf
            Msg = Msg & Format(Nac, "#,#") & " records scaned / " & Format(NChr_lue, "#,#") & vbCrLf
            Msg = Msg & " in time of: " & Format(Date.FromOADate(End_Time.ToOADate - Start_Time.ToOADate), "HH:mm:ss")
            Msg = Msg & vbCrLf & "Error on:" & vbCrLf
            ' 999 is set only when no triple passed the RScore threshold; any other non-zero code
            ' comes from the matrix or identifier writers.
            If Err_Proc = 999 Then
                Msg = Msg & "No value found of RScore grater than : " & Min_RS & vbCrLf
            Else
                Msg = Msg & "Unknown Error occurs..." & vbCrLf
            End If
            DgDef = MsgBoxStyle.Exclamation
            Response = MsgBox(Msg, DgDef, Title)
        End If
        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False

    End Sub
    ''' <summary>
    ''' Sets up IFI, the table that maps each VCF sample to the identifier Run_Procs_Click puts in
    ''' the matrices, either by creating one from the VCF names or by reading an existing .don file.
    ''' </summary>
    Private Sub FichId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FichID.Click

        Dim N As String = ""
        Dim i As Integer
        Dim VR As Int32

        FichIdent.Text = "No selected file..."
        Call Chx_FichInit(Fich_Opt)
        If New_ID.Checked Then
            Fich_Opt.Filters = "Identifiers (.don)|*.don"
            Fich_Opt.InitDir = Repert4
            ' The suggested name keeps Fich1 up to its first dot: "sample.vcf" becomes
            ' "sample.don".
            Fich_Opt.FileName = Strings.Left(Fich1, InStr(Fich1, ".", CompareMethod.Text)) & "don"
            Fich_Opt.RequireExt = "don"
            Fich_Opt.Ecrit = True
            Fich_Opt.DialogTitle = "Choose identifiers file to create"
            Fich_Opt.CancelError = True
        Else
            Fich_Opt.Filters = "Identifiers (.don)|*.don"
            Fich_Opt.InitDir = Repert4
            Fich_Opt.FileName = Strings.Left(NomFich, InStr(NomFich, ".", CompareMethod.Text)) & "don"
            Fich_Opt.RequireExt = "don"
            Fich_Opt.DialogTitle = "Choose identifiers file to use"
            Fich_Opt.CancelError = True
        End If
        Chx_Fichier(Fich_Opt, VR)
        If VR <> 0 Then Exit Sub
        Fich4 = Fich_Opt.FileName
        NOMFICHIER(Fich4, Repert4, Fich4, N)
        IFI.Chemin = Repert4
        IFI.Nom = Fich4
        If New_ID.Checked Then
            ' A new table has a single column of names, one row per VCF sample, with headers in
            ' row 0 and identity maps: sample k gets identifier k.
            IFI.NiId = UNb
            IFI.Nv = 1
            ReDim IFI.Ident(IFI.Nv, IFI.NiId)
            ReDim IFI.IdId(IFI.NiId)
            ReDim IFI.IdId_Inv(IFI.NiId)
            IFI.Ident(0, 0) = "N° VCF"
            IFI.Ident(1, 0) = "Code VCF"
            For i = 1 To IFI.NiId
                IFI.Ident(0, i) = i
                IFI.Ident(1, i) = UName(i)
                IFI.IdId(i) = i
                IFI.IdId_Inv(i) = i
            Next
        Else
            ' Lect_DonC_New is given UNb and UName to read the .don file into IFI; a non-zero VR
            ' leaves FichIdent on its "No selected file..." text, which keeps the run disabled.
            Call Lect_DonC_New(IFI, UNb, UName, VR)
        End If
        If VR <> 0 Then Exit Sub
        FichIdent.Text = Fich4
        MAJ_Buttons()

    End Sub
    ''' <summary>
    ''' Prepares the shared Title and Msg with the file location and the VCF header just before
    ''' Info_Fichier is shown.
    ''' </summary>
    Private Sub Info_Stats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Info_Stats.Click

        Title = "Parameters analysis of current results file"

        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Msg = Msg & CT & vbCrLf

        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()

    End Sub
    ''' <summary>
    ''' Resets every dependent choice, asks for a VCF file and reads its header to set UNb, UName
    ''' and CT; any selection made on an earlier file is cleared.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File.Click

        Dim N As String = ""
        Dim i As Integer
        Dim j As Integer
        Dim VR As Integer
        Dim FTr() As String
        Dim FR As Int64
        Dim Ch As String

        Run_Procs.Enabled = False
        File_VCF.Text = "No selected file..."
        Out_Dir.Text = "No selected directory..."
        Out_File.Text = "No selected file..."
        FichIdent.Text = "No selected file..."
        ' Desactivation des boutons dépendants
        Sel_ACC.Enabled = False
        Identif.Enabled = False
        GB_Run.Enabled = False

        Call Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Call Chx_Fichier(Fich_Opt, VR)
        If VR <> 0 Then Exit Sub
        Fich1 = Fich_Opt.FileName
        Call NOMFICHIER(Fich1, Repert1, Fich1, N)

        ' Vérifier si c'est un "VCF" avec identif "##fileformat=VCFvX.Y"
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input, , OpenShare.Default, -1)
        ' VR stays 1, and the handler stops, unless the first line names the VCF format and a
        ' #CHROM line is found.
        VR = 1
        If EOF(1) Then Ch = "" Else Ch = LineInput(1)
        If Strings.Left(Ch, 17) = "##fileformat=VCFv" Then
            ' C'est un fichier VCF, on conserve l'entête et on lui attribue UNb et UName()
            CT = ""
            Do While Not EOF(1)
                Ch = LineInput(1)
                CT = CT & Ch & vbCrLf
                If Strings.Left(Ch, 6) = "#CHROM" Then
                    FTr = Split(Ch, vbTab)
                    FR = UBound(FTr) + 1
                    ' The #CHROM line has 8 fixed columns plus FORMAT before the samples: 12
                    ' columns give UNb = 3, named from FTr(9) to FTr(11).
                    UNb = FR - 9                    ' Nombre d'individu nr compte le 9eme champs  qui est "FORMAT"
                    ReDim UName(UNb), NIind_Name(UNb)
                    For i = 1 To UNb
                        UName(i) = FTr(i + 8) ' Nom Familier
                        NIind_Name(i) = UName(i)
                    Next
                    VR = 0
                    Exit Do
                End If
            Loop
        Else
            VR = 1
        End If
        FileClose(1)
        If VR <> 0 Then Exit Sub

        ' A new selector is created because the earlier one was sized for the earlier file's
        ' samples.
        SelectionI.Dispose()
        SelectionI = Nothing
        SelectionI = New Choix_Individus           ' Redim de ID_Loc(UNb, 1)
        SelectionI.MdiParent = TELLAVEL_Main
        ' Plus aucun AI n'est sélectionné
        NInd_Sel_EX = 0
        Acc_EX.Text = NInd_Sel_EX & "/" & UNb
        NInd_Sel_PR = 0
        Acc_Parent.Text = NInd_Sel_PR & "/" & UNb

        ' T_I_Sin is reset to all UNb samples unselected and copied into both the EX and the
        ' parent selections, so each starts empty.
        ReDim T_I_Sin.Indiv(UNb), T_I_Sin.Ind0(UNb), T_I_Sin.Ind1(UNb), T_I_Sin.Ind2(UNb)
        T_I_Sin.Ni = UNb
        T_I_Sin.Nti = UNb
        For j = 1 To UNb
            T_I_Sin.Ind0(j) = UName(j)
            T_I_Sin.Ind1(j) = j
            T_I_Sin.Ind2(j) = 0
            T_I_Sin.Indiv(j) = j
        Next
        Call Copy_Sel_I(T_I_Sin_EX, T_I_Sin)
        Call Copy_Sel_I(T_I_Sin_Pr, T_I_Sin)
        Repert2 = Repert1       ' Par défaut...
        File_VCF.Text = Fich1
        Sel_ACC.Enabled = True

    End Sub
    ''' <summary>
    ''' Enabling the folder button and refreshing the buttons keeps Run_Procs consistent with the
    ''' checkbox.
    ''' </summary>
    Private Sub OUTDir_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUTDir.CheckedChanged

        If OUTDir.Checked Then
            Output_Dir.Enabled = True
        Else
            Output_Dir.Enabled = False
        End If
        MAJ_Buttons()

    End Sub
    Private Sub Output_Dir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Output_Dir.Click

        Dim N As String = ""
        Dim R As DialogResult

        TELLAVEL_Main.FBDialog.SelectedPath = Repert1
        TELLAVEL_Main.FBDialog.Description = "Select or create a directory..."
        R = TELLAVEL_Main.FBDialog.ShowDialog

        If R = Windows.Forms.DialogResult.OK Then
            ' Répertoire choisi
            Repert2 = TELLAVEL_Main.FBDialog.SelectedPath & "\"
            Out_Dir.Text = Repert2
            MAJ_Buttons()
        End If

    End Sub
    ''' <summary>
    ''' Same as OUTDir_CheckedChanged, for the summary-file option.
    ''' </summary>
    Private Sub OUTFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OUTFile.CheckedChanged

        If OUTFile.Checked Then
            Output_File.Enabled = True
        Else
            Output_File.Enabled = False
        End If
        MAJ_Buttons()

    End Sub
    Private Sub Output_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Output_File.Click

        Dim N As String = ""
        Dim VR As Integer


        Call Chx_FichInit(Fich_Opt)
        ' The default name is Fich1 without its last extension plus "_SNP_Kinship_2"; "sample.vcf"
        ' gives "sample_SNP_Kinship_2".
        Fich_Opt.FileName = Mid(Fich1, 1, InStrRev(Fich1, ".") - 1) & "_SNP_Kinship_2"
        Fich_Opt.Filters = "Tabulated text file (.txt)|*.txt"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.RequireExt = "txt"
        Fich_Opt.DialogTitle = "Choose text file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True

        Call Chx_Fichier(Fich_Opt, VR)
        If VR <> 0 Then Exit Sub
        Fich3 = Fich_Opt.FileName
        Call NOMFICHIER(Fich3, Repert3, Fich3, N)
        Out_File.Text = Fich3
        MAJ_Buttons()

    End Sub
    ''' <summary>
    ''' Shown runs after Load, so the combo boxes are already filled when the VCF dialog opens.
    ''' </summary>
    Private Sub SNP_Kinship_2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If Init Then
            Init = False
            Call Input_File_Click(Input_File, New System.EventArgs())
        End If
    End Sub
    Private Sub SNP_Kinship_2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Int32

        ' FTP scales the form font, which is also made bold.
        Font = New Drawing.Font(Font.Name, Font.Size * FTP, Drawing.FontStyle.Bold)
        Top = 0
        Left = 0


        Init = True

        With RSC_Min
            .Items.Clear()
            For i = -40 To 40
                .Items.Add(i)
            Next
            ' Index 50 of the list -40..40 is the value 10, the default minimum RScore.
            .SelectedIndex = 50
        End With
        With N_SC
            .Items.Clear()
            For i = 100 To 4000 Step 100
                .Items.Add(i)
            Next
            ' Index 4 of 100, 200, ..., 4000 is 500, the default number of kept scores.
            .SelectedIndex = 4
        End With

    End Sub
    ''' <summary>
    ''' Loads the EX selection into T_I_Sin, flags the call with T_Appelant and shows the selector;
    ''' Retour_Select_Ind_EX stores the result.
    ''' </summary>
    Private Sub Sel_Acc_To_Explain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sel_Acc_To_Explain.Click

        ' Sélection d'individus pour
        Copy_Sel_I(T_I_Sin, T_I_Sin_EX)
        NomFich = Fich1
        ' Annul starts True, so a selection that is cancelled changes nothing.
        Annul = True
        T_Appelant = "SNP_Kinship_2_EX"
        SelectionI.Text = "Selection of diploid Accessions to explain"
        SelectionI.Show()


    End Sub
    ''' <summary>
    ''' Same as Sel_Acc_To_Explain_Click for the candidate parents, stored back by
    ''' Retour_Select_Ind_Parent.
    ''' </summary>
    Private Sub Sel_Acc_Parent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sel_Acc_Parent.Click

        ' Sélection d'individus pour
        Copy_Sel_I(T_I_Sin, T_I_Sin_Pr)
        NomFich = Fich1
        Annul = True
        T_Appelant = "SNP_Kinship_2_Parent"
        SelectionI.Text = "Selection of diploid Accessions to test as parents"
        SelectionI.Show()

    End Sub

End Class
