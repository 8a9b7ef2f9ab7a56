' Adds consensus genotype columns to a VCF file, one per user-defined group of accessions, and
' reports how often each group agreed. Input_File_Click reads sample names from the #CHROM line
' into UName and builds the working record T_I_Cs and template slot 0 of T_I_Cs_L. PLC_File_Click
' then runs Read_PLC to take header text and excluded accessions from a configuration file, and
' Output_File_Click fixes the output name. Slots are added, edited through SelectionI and removed
' from the grid, with T_Cs_Sel marking live ones. Run_Procs_Click streams the VCF and writes the
' extended file, an -EFF.txt tally and an appended log.
Option Compare Text

Friend Class SNP_Cons

    ''' <summary>
    ''' Fich1, Fich2 and Fich3 are the input VCF, configuration and output VCF names; each is opened
    ''' as folder &amp; "\" &amp; name, with Repert1, Repert2 and Repert3 as the folders.
    ''' </summary>
    Dim Fich1 As String, Fich2 As String, Fich3 As String, NFich As String
    Dim Repert1 As String, Repert2 As String, Repert3 As String
    Dim Di As Boolean
    Dim Cur_Chr As Integer, NChr As Integer, NbChr As Integer
    Dim FichLog As String, Num_Fich As Integer
    ''' <summary>
    ''' Stays True until the first Shown event, which uses it to open the input dialog once.
    ''' </summary>
    Dim Init As Boolean = True
    Dim Suite As Boolean
    Dim Index_Ident As Short

    Dim SelectionI As New Choix_Individus_Cs
    ''' <summary>
    ''' N_CsT is the highest consensus slot index in use and N_Cs the number of live slots; they
    ''' differ when a slot below the top was removed and not yet reused.
    ''' </summary>
    Dim N_CsT As Short, N_Cs As Short
    Dim Retour As Short, Cur_Cs As Integer
    Dim R As DataGridViewRow
    ''' <summary>
    ''' T_I_Cs_L holds one selection record per slot, index 0 being the template that new slots
    ''' copy; T_Cs_Sel(n) is True while slot n is live, and both arrays are resized together.
    ''' </summary>
    Dim T_I_Cs_L() As T_SIndividusCs, T_Cs_Sel() As Boolean
    Dim NInd_Sel As Integer, NIind_Name() As String, IdInv() As Integer
    Dim Ni_M As Long, UNb1 As Integer, Modif As Boolean
    ''' <summary>
    ''' CT keeps the ## header text read from the configuration file, which is echoed into the log
    ''' and the output; Exc_Acc holds excluded accession names from index 1, with index 0 unused.
    ''' </summary>
    Dim CT As String, NF As Integer, Exc_Acc() As String


#Region "Code procédure Read VCF Header"


    ''' <summary>
    ''' Reads the configuration header into CT, then marks excluded accessions in T_I_Cs and
    ''' refreshes template slot 0. Retour is 0 on success and 2 when the file declares more units
    ''' than the VCF has samples; a nonzero value skips the exclusion marking and the template
    ''' refresh and shows a message instead.
    ''' </summary>
    Private Sub Read_PLC(ByRef Retour As Integer)

        Dim Leng_I_Name As Integer, NP As Integer
        Dim VI1() As Integer, J As Integer, I As Integer, VId As Object
        Dim S As Integer, MinS As Integer, MaxS As Integer
        Dim Indiv_Name As String, I_Name() As String, CI As String
        Dim Chaine_Indiv As String

        NF = FreeFile()
        FileOpen(NF, Repert2 & "\" & Fich2, OpenMode.Input)


        Retour = 1
        Di = True
        CT = ""
        ' Only a file whose first line starts with ## has its header scanned; each kept line is
        ' added to CT with a CRLF.
        Chaine_Indiv = LineInput(NF)
        If Strings.Left(Chaine_Indiv, 2) = "##" Then
            CT = Chaine_Indiv & vbCrLf
            Do While Not EOF(NF)
                Chaine_Indiv = LineInput(NF)
                ' The literal has 16 characters while 17 are taken from the line, so this matches
                ' only a line that is exactly the literal; the next line states how many
                ' accessions were kept.
                If Strings.Left(Chaine_Indiv, 17) = "## - Accessions:" Then
                    CT = CT & Chaine_Indiv & vbCrLf
                    Chaine_Indiv = LineInput(NF)
                    CT = CT & Chaine_Indiv & vbCrLf
                    ' InStr returns a position, so any nonzero result counts as True; in this form
                    ' the kept count sits in the third tab field.
                    If InStr(Chaine_Indiv, "All accessions kept on:", CompareMethod.Text) Then
                        I_Name = Split(Chaine_Indiv, vbTab, -1, CompareMethod.Text)
                        NInd_Sel = I_Name(2)
                    Else
                        ' Turning the phrase into a tab puts the kept count and the total in
                        ' separate fields: with a leading field, "X<tab>12 accessions kept on 20"
                        ' gives X, 12 and 20, so NInd_Sel is 12 and UNb1 is 20.
                        Chaine_Indiv = Replace(Chaine_Indiv, " accessions kept on ", vbTab, 1, -1, CompareMethod.Text)
                        I_Name = Split(Chaine_Indiv, vbTab, -1, CompareMethod.Text)
                        NInd_Sel = I_Name(1)
                        UNb1 = I_Name(2)
                        ' A total above the sample count of the loaded VCF is rejected with Retour
                        ' 2, which jumps past the exclusion marking and the template refresh.
                        If UNb1 > UNb Then
                            Retour = 2
                            GoTo FinRd
                        End If
                        ' One line is passed over, and the following one lists excluded names from
                        ' its second tab field on; both lines are kept in CT.
                        Chaine_Indiv = LineInput(NF)
                        CT = CT & Chaine_Indiv & vbCrLf
                        Chaine_Indiv = LineInput(NF)
                        CT = CT & Chaine_Indiv & vbCrLf
                        I_Name = Split(Chaine_Indiv, vbTab, -1, CompareMethod.Text)
                        ' Exc_Acc takes the same bounds as the split, so each name keeps its field
                        ' index and field 0 is left out.
                        ReDim Exc_Acc(UBound(I_Name))
                        For S = 1 To UBound(I_Name)
                            Exc_Acc(S) = I_Name(S)
                        Next

                    End If
                ElseIf Chaine_Indiv = "## Ploidy configuration description:" Then
                    Exit Do
                Else
                    CT = CT & Chaine_Indiv & vbCrLf
                End If
            Loop
        End If
        ' Counts the remaining lines whose first tab field is CHR (any case, through Option
        ' Compare Text) into NbChr.
        NbChr = 0
        NInd_Sel = 0
        ReDim IdInv(UNb)


        Do While Not EOF(NF)
            Chaine_Indiv = LineInput(NF)
            I_Name = Split(Chaine_Indiv, vbTab, -1, CompareMethod.Text)
            If I_Name(0) = "CHR" Then
                NbChr += 1
                NInd_Sel = 0
            ElseIf I_Name(0) = "Acc" Then

            End If

        Loop

        Dim II As Integer, SS As Integer

        ' Exc_Acc stays Nothing when no exclusion list was read. Each name found among the VCF
        ' samples sets Ind2 to 2 in the working record, so slots later copied from the template
        ' start with that accession excluded; names not found among the samples are ignored.
        If Not IsNothing(Exc_Acc) Then
            For S = 1 To UBound(Exc_Acc)
                For II = 1 To UNb

                    If Exc_Acc(S) = UName(II) Then

                        T_I_Cs.Ind2(II) = 2
                        Exit For
                    End If
                Next
            Next
        End If

        Retour = 0

FinRd:
        FileClose(NF)
        ' On success slot 0 takes the updated working record, ReDim Preserve keeps the existing
        ' slots, and Sel_ACC becomes usable.
        If Retour = 0 Then
            Init = False
            ReDim Preserve T_I_Cs_L(N_CsT)
            Copy_Sel_I_Cs(T_I_Cs_L(0), T_I_Cs)
            Sel_ACC.Enabled = True
        Else
            If Retour = 1 Then
                Title = "File error !"
                Msg = "Selected file is not at the right format" & vbCrLf
                Msg &= "Please select another file..." & vbCrLf
                Msg &= Err.Description & vbCrLf
            ElseIf Retour = 2 Then
                Title = "File error !"
                Msg = "Wrong unit number in ploidy configuration file !" & vbCrLf
                Msg &= "Please select another file..." & vbCrLf
                Msg &= Err.Description & vbCrLf

            End If
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)

        End If


    End Sub
#End Region
    ''' <summary>
    ''' Applies or discards the result of the selection form. With Annul still True the working
    ''' record is reset from the slot, dropping the edits; otherwise the slot takes the edited
    ''' record, and the grid row whose column 0 holds Cur_Cs gets name, members over samples,
    ''' minimum over members and agreement percent. Run stays enabled only while the grid has rows.
    ''' </summary>
    Sub Retour_Select_Ind()

        If Annul Then

            Copy_Sel_I_Cs(T_I_Cs, T_I_Cs_L(Cur_Cs))
        Else
            Copy_Sel_I_Cs(T_I_Cs_L(Cur_Cs), T_I_Cs)
            Dim Rw As Integer
            For Rw = 0 To DataGrid_1.RowCount - 1
                If DataGrid_1.Rows(Rw).Cells(0).Value = Cur_Cs Then Exit For
            Next
            With DataGrid_1
                .Rows(Rw).Cells(0).Value = Cur_Cs
                .Rows(Rw).Cells(1).Value = T_I_Cs_L(Cur_Cs).CS_Name
                .Rows(Rw).Cells(2).Value = T_I_Cs_L(Cur_Cs).Cs_Nb & " / " & UNb
                .Rows(Rw).Cells(3).Value = T_I_Cs_L(Cur_Cs).Cs_MinNb & " / " & T_I_Cs_L(Cur_Cs).Cs_Nb
                .Rows(Rw).Cells(4).Value = T_I_Cs_L(Cur_Cs).Cs_PcCs & " %"
            End With

        End If
        If DataGrid_1.RowCount > 0 Then
            GB_Run.Enabled = True
        Else
            GB_Run.Enabled = False

        End If


    End Sub


    ''' <summary>
    ''' Chooses a slot for the new consensus: with no gaps (N_Cs = N_CsT) both arrays grow by one,
    ''' otherwise the first slot whose T_Cs_Sel is False is reused. Example: slots 1 to 3 with 2
    ''' removed give N_Cs 2 and N_CsT 3, so slot 2 is taken again.
    ''' </summary>
    Private Sub Cs_Ajout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cs_Ajout.Click
        Dim I As Short, S As Short, IC As Short

        If N_Cs = N_CsT Then
            Cur_Cs = N_Cs + 1
            ReDim Preserve T_I_Cs_L(Cur_Cs), T_Cs_Sel(Cur_Cs)
            N_CsT += 1
        Else
            Cur_Cs = 0
            For S = 1 To UBound(T_I_Cs_L)
                If Not T_Cs_Sel(S) Then
                    Cur_Cs = S
                    Exit For

                End If
            Next
        End If

        ' The new slot starts from template slot 0, so it inherits the exclusions marked by
        ' Read_PLC.
        Copy_Sel_I_Cs(T_I_Cs_L(Cur_Cs), T_I_Cs_L(0))

        N_Cs += 1
        T_I_Cs_L(Cur_Cs).CS_Name = "Consensus " & Cur_Cs


        With DataGrid_1
            ' The row gets its values before it is added, since adding the first row enters it.
            If .RowCount = 0 Then
                R = New DataGridViewRow
                R.CreateCells(DataGrid_1)
            Else
                ' Cloning row 0 reuses the grid's existing cell layout; every cell is then
                ' overwritten below.
                R = DirectCast(.Rows(0).Clone, DataGridViewRow)
            End If
            R.Cells(0).Value = Cur_Cs
            R.Cells(1).Value = T_I_Cs_L(Cur_Cs).CS_Name
            R.Cells(2).Value = T_I_Cs_L(Cur_Cs).Cs_Nb & " / " & UNb
            R.Cells(3).Value = T_I_Cs_L(Cur_Cs).Cs_MinNb & " / " & T_I_Cs_L(Cur_Cs).Cs_Nb
            R.Cells(4).Value = T_I_Cs_L(Cur_Cs).Cs_PcCs & " %"
            .Rows.Add(R)
        End With
        ' Cs_Param shows the selection form without waiting, so the slot is flagged live as soon
        ' as the form opens.
        Cs_Param()
        T_Cs_Sel(Cur_Cs) = True

    End Sub

    ''' <summary>
    ''' Removing the top slot shrinks both arrays so N_CsT stays the highest index; removing a lower
    ''' slot only clears its flag, leaving a gap for Cs_Ajout_Click. Example: with N_CsT 3, removing
    ''' 3 gives N_CsT 2, while removing 2 leaves N_CsT 3 and N_Cs 2.
    ''' </summary>
    Private Sub Cs_Suppr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cs_Suppr.Click
        Dim I As Short, Rp As Single

        ' Evenement permettant de supprimer le cs sélectionné...
        ' On récupère la ligne sélectionné par le n° de consensus

        Cur_Cs = DataGrid_1.Rows(DataGrid_1.CurrentRow.Index).Cells(0).Value
        If N_CsT = Cur_Cs Then
            N_CsT -= 1
            ReDim Preserve T_I_Cs_L(N_CsT), T_Cs_Sel(N_CsT)
        Else
            T_Cs_Sel(Cur_Cs) = False
        End If

        N_Cs -= 1
        ' The row is removed only after Cur_Cs was read from it, since the removal moves the
        ' current row.
        DataGrid_1.Rows.Remove(DataGrid_1.Rows(DataGrid_1.CurrentRow.Index))
        If DataGrid_1.RowCount = 0 Then
            Cs_Edit.Enabled = False
            Cs_Suppr.Enabled = False
            GB_Run.Enabled = False
        End If

        If N_Cs = 0 Then
            GB_Run.Enabled = False
        End If

    End Sub

    Private Sub Cs_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cs_Edit.Click

        ' Evenement permettant de modifier le cs sélectionné...

        Cs_Param()

    End Sub
    ''' <summary>
    ''' Streams the input VCF once, copying ## lines, inserting the run header and one extra column
    ''' per live slot, and writing a consensus genotype into it for each record. Per slot, GTE(k, v)
    ''' counts records that had k called members whose most frequent genotype was shared by v of
    ''' them, with v = 0 for records refused on agreement.
    ''' </summary>
    Private Sub Run_Procs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_Procs.Click

        If N_Cs = 0 Then Exit Sub
        Dim Retour As Boolean, Chaine As String, Erreur As String, i_Acc As Integer
        Dim TChaine() As String, I_Name() As String, Indiv_Name As String


        Dim scruter_ligne As Boolean, T_N() As String
        Dim info As Boolean
        Dim Vx() As String, T_Id() As String
        Dim VId() As Integer, I As Integer
        Dim UAcc As Integer, L As Integer, Cur_Acc As Integer
        Dim Index As Integer, Ind_Id As Integer, Maxi As Integer
        Dim J As Integer, GT_Id As Integer, N_IGT() As String
        Dim GT_Idt As Long, Ni_V As Long, Cur_Chr As Integer

        Dim Orig_Snp As Boolean
        Dim T_Id1() As Integer, MaxI1() As Integer, Id1 As Integer, Ult_Acc As Integer

        Dim DebReal As DateTime = TimeOfDay, FinReal As DateTime
        Dim Chaine_Indiv As String
        Dim Nb_Erreur As Integer
        Dim pvar As Object, mess As String



        Dim N_IS() As String, Ch_Chr As String, Ch_Ech As String, UACC1 As Integer, S As Integer
        Dim Acc As Integer, INB As Integer, V() As String, Label As String, ix As Integer


        Dim OK As Boolean, oktig As Boolean

        Dim NF1 As Integer, NF2 As Integer, NF3 As Integer, Acc_Mar As String


        Dim TINT() As Single, Ni As Single


        Dim Nbf As Integer, NIS As Integer, UNb1 As Integer
        Dim CC_Chr As Integer, Code_CHR As Boolean

        Dim I_Chr As Integer, J1 As Integer, Ccs1 As Integer

        Dim Ord_GT() As String, DONN() As String, k As Integer, ChD() As String, GTE1 As Long, NK As Integer, UV As Integer, UW As Integer, K1 As Integer, K2 As Integer, VN As Integer, VI As Integer, T_Cs_GT() As String
        Dim V_GT() As Integer, Emax As Integer, Im As Integer, PC As Single, NU As Integer, S1 As Integer, Dx As Integer, D1() As Integer


        With TELLAVEL_Main
            .Cursor = Cursors.WaitCursor
            .PB1.Visible = True
        End With


        ' The log name drops the first dot of Fich1 and adds .log: "data.vcf" becomes
        ' "datavcf.log", which is appended to in Repert1.
        FichLog = Mid(Fich1, 1, InStr(Fich1, ".", CompareMethod.Text) - 1) & Mid(Fich1, InStr(Fich1, ".", CompareMethod.Text) + 1) & ".log"

        NF3 = FreeFile()
        FileOpen(NF3, Repert1 & "\" & FichLog, OpenMode.Append)
        ' FILE CONTENT................................................
        mess = "## " & DateString & " - " & TimeString & Environment.NewLine
        mess &= "## Consensus SNP Accession on file:" & Fich1 & Environment.NewLine
        mess &= "## with configuration file: " & Fich2 & Environment.NewLine
        mess &= "## saved in file: " & Fich3 & Environment.NewLine

        ' Lists each live slot with the samples whose Ind2 is 1, the same members the consensus
        ' below uses.
        For Cur_Cs = 1 To N_CsT
            If T_Cs_Sel(Cur_Cs) Then
                mess &= "## Accession consensus name = " & T_I_Cs_L(Cur_Cs).CS_Name & Environment.NewLine
                mess &= "## Consensus of  = "
                For ix = 1 To UNb
                    If T_I_Cs_L(Cur_Cs).Ind2(ix) = 1 Then
                        mess &= vbTab & UName(ix)
                    End If
                Next
                mess &= Environment.NewLine
                mess &= "##Number of accessions: " & T_I_Cs_L(Cur_Cs).Cs_Nb & Environment.NewLine
                mess &= "##Min number of accessions: " & T_I_Cs_L(Cur_Cs).Cs_MinNb & Environment.NewLine
                mess &= "##% of identical genotype for consensus: " & T_I_Cs_L(Cur_Cs).Cs_PcCs & Environment.NewLine
                mess &= "##" & Environment.NewLine

            End If
        Next
        ' CT_Run joins this run description with the configuration header; it goes to the log here
        ' and into the output header at #CHROM.
        Dim CT_Run As String = mess & CT
        Print(NF3, StrDup(50, "-") & Environment.NewLine)
        Print(NF3, CT_Run)

        Dim Nl As Long = 0, N_OK As Long = 0, ChrI As String = "", N_Chr As Short = 0, Chr_Id As Short = -1, Ok_Chr As Boolean
        Dim NFICH3 As Integer


        NFICH3 = FreeFile()
        FileOpen(NFICH3, Repert3 & "\" & Fich3, OpenMode.Output)

        NF2 = FreeFile()
        FileOpen(NF2, Repert1 & "\" & Fich1, OpenMode.Input)


        ' Both indices run from 0 to Cs_Nb; k and the majority count are used as indices, so
        ' neither may exceed Cs_Nb.
        For Cur_Cs = 1 To N_CsT
            If T_Cs_Sel(Cur_Cs) Then
                ReDim T_I_Cs_L(Cur_Cs).GTE(T_I_Cs_L(Cur_Cs).Cs_Nb, T_I_Cs_L(Cur_Cs).Cs_Nb)
            End If
        Next


        ' Header lines pass through unchanged up to #CHROM, where the run description is inserted
        ' and live slot names are appended in slot order; the body loop below fills its extra
        ' columns in that same order.
        Do While Not EOF(NF2)
            mess = LineInput(NF2)

            If Strings.Left(mess, 2) = "##" Then
                PrintLine(NFICH3, mess)
            ElseIf Strings.Left(mess, 6) = "#CHROM" Then
                Print(NFICH3, CT_Run)
                I_Name = Split(mess, vbTab, -1, CompareMethod.Text)
                For Cur_Cs = 1 To N_CsT
                    If T_Cs_Sel(Cur_Cs) Then
                        ReDim Preserve I_Name(UBound(I_Name) + 1)
                        I_Name(UBound(I_Name)) = T_I_Cs_L(Cur_Cs).CS_Name
                    End If
                Next
                mess = Join(I_Name, vbTab)
                PrintLine(NFICH3, mess)


                Exit Do
            End If
        Loop
        ReDim T_Cs_GT(N_CsT)

        ' Nl counts every body line read, N_OK only the lines written.
        Do While Not EOF(NF2)
            mess = LineInput(NF2)
            Nl += 1
            ' Ok_Chr is set for each line: True only for a line whose CHROM starts with CHR (any
            ' case). Lines starting with CHLORO, MITO or CHRUN_RANDOM are left out of the output
            ' file altogether.
            If UCase(Strings.Left(mess, 3)) = "CHR" Then
                Ok_Chr = True
            Else
                Ok_Chr = False
            End If
            If UCase(Strings.Left(mess, 6)) = "CHLORO" Then
                Ok_Chr = False
            ElseIf UCase(Strings.Left(mess, 4)) = "MITO" Then
                Ok_Chr = False
            ElseIf UCase(Strings.Left(mess, 12)) = "CHRUN_RANDOM" Then
                Ok_Chr = False
            Else
                I_Name = Split(mess, vbTab, -1, CompareMethod.Text)
                ' Column 8 is FORMAT; GT_Id becomes the position of the GT key in it, or stays -1
                ' when it is absent.
                Ord_GT = Split(I_Name(8), ":", -1, CompareMethod.Text)


                ' The consensus values are cleared for every record: one without GT keeps "."
                ReDim T_Cs_GT(N_CsT)
                For Cur_Cs = 1 To N_CsT
                    T_Cs_GT(Cur_Cs) = "."
                Next
                GT_Id = -1
                ' A single-key FORMAT is checked directly; the loop gives the same result for
                ' longer key lists.
                If UBound(Ord_GT) = 0 Then
                    If Ord_GT(0) = "GT" Then GT_Id = 0
                Else
                    For UV = 0 To UBound(Ord_GT)
                        If Ord_GT(UV) = "GT" Then GT_Id = UV : Exit For
                    Next
                End If
                ' A record without a GT key is still written, but every consensus column keeps
                ' ".".
                If GT_Id = -1 Then
                    Ok_Chr = False
                End If

                If Ok_Chr Then
                    If ChrI <> I_Name(0) Then
                        N_Chr += 1
                        Chr_Id = N_Chr - 1
                        ChrI = I_Name(0)

                    End If
                    ReDim N_IGT(UNb)
                    For I = 1 To UNb

                        DONN = Split(I_Name(I + 8), ":", -1, CompareMethod.Text)
                        N_IGT(I) = DONN(GT_Id)

                    Next I
                    For Cur_Cs = 1 To N_CsT
                        If T_Cs_Sel(Cur_Cs) Then
                            ' Ok_Chr is reused as the per-slot pass flag, so it is reset for each
                            ' live slot.
                            Ok_Chr = True
                            NK = -1
                            k = 0

                            ReDim ChD(0)
                            ReDim V_GT(0)
                            ' Tallies the distinct GT strings among members (Ind2 = 1): ChD holds
                            ' each distinct value, V_GT its count and k the number of called
                            ' members. Only an exact "." counts as missing, so "./." is tallied
                            ' like any genotype; ChD(0) and V_GT(0) start empty and are filled by
                            ' the first value met.
                            For J = 1 To UNb
                                If T_I_Cs_L(Cur_Cs).Ind2(J) = 1 Then
                                    T_Cs_GT(Cur_Cs) = N_IGT(J)
                                    If T_Cs_GT(Cur_Cs) = "." Then Continue For

                                    k += 1
                                    Im = -1
                                    For UW = 0 To NK
                                        If ChD(UW) = T_Cs_GT(Cur_Cs) Then
                                            Im = UW
                                            Exit For
                                        End If
                                    Next
                                    If Im = -1 Then
                                        NK += 1
                                        Im = NK
                                        ReDim Preserve ChD(NK), V_GT(NK)
                                        ChD(NK) = T_Cs_GT(Cur_Cs)
                                    End If
                                    V_GT(Im) += 1
                                End If

                            Next J
                            ' Too few called members refuses the slot without touching GTE.
                            If k < T_I_Cs_L(Cur_Cs).Cs_MinNb Then Ok_Chr = False
                            T_Cs_GT(Cur_Cs) = "."

                            If Ok_Chr Then
                                Ok_Chr = False
                                Emax = -1
                                VN = -1

                                ' The strict > keeps the first genotype met on a tie, so member
                                ' order decides between equally common values.
                                For VI = 0 To NK
                                    If V_GT(VI) > VN Then
                                        Emax = VI
                                        VN = V_GT(VI)
                                    End If
                                Next
                                ' Agreement is Math.Round(VN * 100 / k), which rounds halves to
                                ' even: k 8 and VN 5 give 62.5, rounded to 62, passing a threshold
                                ' of 60 but not 63. With k 5 and VN 3 the value is 60.
                                If Emax > -1 AndAlso Math.Round((VN * 100) / k) >= T_I_Cs_L(Cur_Cs).Cs_PcCs Then
                                    Ok_Chr = True
                                End If

                                If Not Ok_Chr Then
                                    T_Cs_GT(Cur_Cs) = "."

                                    ' A refused record adds to column 0 of row k, an accepted one
                                    ' to column VN with the winning genotype written out. Example:
                                    ' k 5, counts 3 and 2, threshold 60 writes the first genotype
                                    ' and adds 1 to GTE(5, 3).
                                    T_I_Cs_L(Cur_Cs).GTE(k, 0) += 1
                                Else
                                    T_Cs_GT(Cur_Cs) = ChD(Emax)
                                    T_I_Cs_L(Cur_Cs).GTE(k, VN) += 1
                                End If
                            End If
                        End If
                    Next Cur_Cs

                End If

                ' Room for N_Cs extra fields is added, so N_Cs must equal the number of live flags
                ' for each slot to fill exactly one field; records without GT or with too few
                ' calls still get "." in each.
                NU = UBound(I_Name)
                ReDim Preserve I_Name(NU + N_Cs)
                For Cur_Cs = 1 To N_CsT
                    If T_Cs_Sel(Cur_Cs) Then
                        I_Name(NU + 1) = T_Cs_GT(Cur_Cs)
                        NU += 1
                    End If
                Next
                mess = Join(I_Name, vbTab)

                PrintLine(NFICH3, mess)

                N_OK += 1

                ' Every 10 000th line read updates the progress label with CHROM, POS and the
                ' written over read counts.
                If Nl = Int(Nl / 10000) * 10000 Then
                    Count.Text = I_Name(0) & " / " & Format(CInt(I_Name(1)), "N0") & vbCrLf
                    Count.Text &= Format(N_OK, "N0") & " / " & Format(Nl, "N0")
                    Count.Refresh()
                    Refresh()
                End If

            End If

        Loop
        FileClose(NF2)
        FileClose(NFICH3)
        NFICH3 = FreeFile()
        ' The summary file name is built from Fich3 by replacing the last extension:
        ' "run-CS-.vcf" becomes "run-CS--EFF.txt". The closing message reads the VCF
        ' name from File_SNP.Text.
        Dim FichEff As String = Mid(Fich3, 1, InStrRev(Fich3, ".", -1, CompareMethod.Text) - 1) & "-EFF.txt"
        FileOpen(NFICH3, Repert3 & "\" & FichEff, OpenMode.Output)
        For Cur_Cs = 1 To N_CsT
            If T_Cs_Sel(Cur_Cs) Then
                mess = "Effectifs du consensus: " & T_I_Cs_L(Cur_Cs).CS_Name & vbCrLf
                mess &= "Effectifs ayant donné une valeur" & vbCrLf
                mess &= "N" & vbTab & "Refusés"
                For i = 0 To T_I_Cs_L(Cur_Cs).Cs_Nb - T_I_Cs_L(Cur_Cs).Cs_MinNb
                    mess &= vbTab & "N-" & i
                Next
                mess &= vbCrLf
                For S = T_I_Cs_L(Cur_Cs).Cs_Nb To T_I_Cs_L(Cur_Cs).Cs_MinNb Step -1
                    mess &= S & vbTab & (T_I_Cs_L(Cur_Cs).GTE(S, 0))
                    For I = S To T_I_Cs_L(Cur_Cs).Cs_MinNb Step -1
                        mess &= vbTab & (T_I_Cs_L(Cur_Cs).GTE(S, I))
                    Next
                    mess &= vbCrLf
                Next
                ' The same table goes to the -EFF file and to the log, and both files close once
                ' every slot is written.
                Print(NFICH3, mess)
                Print(NF3, mess)
            End If
        Next
        FileClose(NFICH3)
        FileClose(NF3)
        FinReal = TimeOfDay
        Me.Cursor = Cursors.Default
        Title = "Completed Consensus SNP Accession !"
        Msg = "New VCF file " & Fich1 & vbCrLf
        Msg &= "writen in VCF file " & File_SNP.Text & vbCrLf
        Msg &= Format(N_OK, "#,#") & " records scaned / " & Format(Nl, "#,#") & vbCrLf
        ' The elapsed time is the difference of the two OLE dates, shown as hours, minutes and
        ' seconds.
        Msg &= " in time of: " & Format(Date.FromOADate(FinReal.ToOADate - DebReal.ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.Information
        Response = MsgBox(Msg, DgDef, Title)
        With TELLAVEL_Main
            .Cursor = Cursors.Default
            .PB1.Visible = False
        End With     ' End Run Calcul Statistic..
    End Sub


    ''' <summary>
    ''' Title and Msg carry the input file, its folder and the configuration header; disposing the
    ''' default Info_Fichier instance first makes ShowDialog open a fresh form.
    ''' </summary>
    Private Sub Info_Stats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Info_Stats.Click
        Title = "Parameters analysis of current results file"
        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf

        Msg &= CT & vbCrLf
        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()
    End Sub

    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File.Click
        Dim Idf As String = ""
        Dim Retour As Boolean, Chaine As String, Erreur As String
        Dim TChaine() As String, I_Name() As String, Indiv_Name As String

        Dim scruter_ligne As Boolean, T_N() As String
        Dim info As Boolean
        Dim T_Id() As String
        Dim VId() As Integer
        Dim T_RIL() As Integer, Nrils As Integer
        Dim UAcc As Integer, RIL_Name() As String, L As Integer, Cur_Acc As Integer
        Dim Index As Integer, Ind_Id As Integer, Maxi As Integer, NRILS1 As Integer
        Dim J As Integer, GT_Id As Integer, N_IGT() As String
        Dim GT_Idt As Long, Ni_V As Long

        Dim Orig_Snp As Boolean

        Dim IV() As Integer


        Dim DebReal As DateTime, FinReal As DateTime
        Dim Chaine_Indiv As String
        Dim Nb_Erreur As Integer
        Dim NF As Long
        Dim I As Integer


        Dim TINT() As Single, Ni As Single


        ' Every later step is disabled and its label reset, so a new input file always restarts
        ' the chain; a nonzero NF1 after the dialog stops here.
        Run_Procs.Enabled = False
        File_VCF.Text = "No selected file..."
        File_PLC.Text = "No selected file..."
        File_SNP.Text = "No selected file..."
        PLC_File.Enabled = False
        Output_File.Enabled = False
        Chx_FichInit(Fich_Opt)

        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"

        Fich_Opt.DialogTitle = "Choose the VCF file to read"

        Dim NF1 As Integer

        Chx_Fichier(Fich_Opt, NF1)
        If NF1 Then Exit Sub

        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, Idf)
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
        ' NF1 is set to 1 here so a file without a #CHROM line is rejected as well.
        NF1 = 1
        If EOF(1) Then Chaine_Indiv = "" Else Chaine_Indiv = LineInput(1)
        ' Only a file whose first line starts with the 17-character ##fileformat=VCFv tag is read
        ' further. Nine fixed columns precede the samples, so 12 columns mean UNb 3, stored in
        ' UName from index 1.
        If Strings.Left(Chaine_Indiv, 17) = "##fileformat=VCFv" Then
            Do While Not EOF(1)
                Chaine_Indiv = LineInput(1)
                If Strings.Left(Chaine_Indiv, 6) = "#CHROM" Then
                    TChaine = Split(Chaine_Indiv, vbTab, -1, CompareMethod.Text)
                    NF = UBound(TChaine) + 1
                    UNb = NF - 9

                    ReDim UName(UNb), NIind_Name(UNb)
                    For I = 1 To UNb
                        UName(I) = TChaine(I + 8)
                        NIind_Name(I) = UName(I)
                    Next
                    NF1 = 0
                    Exit Do
                End If
            Loop
        Else
            NF1 = 1
        End If
        FileClose(1)
        If NF1 Then Exit Sub

        ' The selection form is rebuilt for each new VCF, and its name box gets the key filter.
        SelectionI.Dispose()
        SelectionI = Nothing
        SelectionI = New Choix_Individus_Cs
        AddHandler SelectionI.Cs_Name.KeyPress, AddressOf CS_Name_KeyPress

        SelectionI.MdiParent = TELLAVEL_Main

        NInd_Sel = UNb
        ' The working record lists every sample by name and index with Ind2 0, so no sample starts
        ' as a member; slot 0 is reset to this template, which also drops earlier slots from the
        ' array.
        ReDim T_I_Cs.Indiv(UNb), T_I_Cs.Ind0(UNb), T_I_Cs.Ind1(UNb), T_I_Cs.Ind2(UNb)

        T_I_Cs.Ni = UNb
        T_I_Cs.Nti = UNb

        For I = 1 To UNb
            T_I_Cs.Ind0(I) = UName(I)
            T_I_Cs.Ind1(I) = I
            T_I_Cs.Ind2(I) = 0
            T_I_Cs.Indiv(I) = I
        Next
        ReDim T_I_Cs_L(0)
        Copy_Sel_I_Cs(T_I_Cs_L(0), T_I_Cs)

        Repert2 = Repert1
        File_VCF.Text = Fich1
        ' Default names are built from Fich1 up to its first dot; PLC_File_Click and
        ' Output_File_Click replace them.
        Fich2 = "Stats-Window-" & Mid(Fich1, 1, InStr(Fich1, ".", CompareMethod.Text) - 1)
        Repert3 = Repert1
        Fich3 = Mid(Fich1, 1, InStr(Fich1, ".", CompareMethod.Text) - 1) & "-GT"

        PLC_File.Enabled = True
    End Sub

    Private Sub PLC_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLC_File.Click
        Dim Idf As String = ""
        Dim Retour As Boolean, Chaine As String, Erreur As String
        Dim Chaine_Indiv As String, Ch1 As String, Ch2 As String, Lle As String, T_P As String, Lc As String
        Dim Indiv_Name As String, Nom As Object, I_Name() As String, Compt As Integer, Parent As String
        Dim NF As Long, Lig As Integer
        Dim Entete As Boolean


        Chx_FichInit(Fich_Opt)
        ' Fich3 is cleared so the dialog opens without a name; Read_PLC's return code, passed back
        ' through NF1, stops the chain on any error.
        Fich3 = ""
        Fich_Opt.Filters = "Plody configuration file (.plc)|*.plc"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.FileName = Fich3

        Fich_Opt.RequireExt = "plc"
        Fich_Opt.DialogTitle = "Choose plc file to edit..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = False
        Dim NF1 As Integer
        Chx_Fichier(Fich_Opt, NF1)
        If NF1 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, Idf)

        Read_PLC(NF1)
        If NF1 Then Exit Sub
        File_PLC.Text = Fich2
        Output_File.Enabled = True

    End Sub

    Private Sub Output_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Output_File.Click
        Dim Idf As String = ""
        Dim Retour As Boolean, Chaine As String, Erreur As String
        Dim TChaine() As String, I_Name() As String, Indiv_Name As String
        Dim IK As String

        Dim scruter_ligne As Boolean, T_N() As String
        Dim info As Boolean
        Dim T_Id() As String
        Dim VId() As Integer
        Dim UAcc As Integer, L As Integer, Cur_Acc As Integer
        Dim Index As Integer, Ind_Id As Integer, Maxi As Integer
        Dim J As Integer, GT_Id As Integer, N_IGT() As String
        Dim GT_Idt As Long, Ni_V As Long

        Dim Orig_Snp As Boolean

        Dim IV() As Integer


        Dim DebReal As DateTime, FinReal As DateTime
        Dim Chaine_Indiv As String, Ch1 As String, Ch2 As String, Lle As String, T_P As String, Lc As String
        Dim Nb_Erreur As Integer
        Dim Parent As String, NF As Long, Lig As Integer
        Dim moy As Single, vr As Single, Max As Single, Min As Single, Nl As Long
        Dim Al As Single, MC As Single, TI() As Integer, K As Integer, pploidy As Integer
        Chx_FichInit(Fich_Opt)
        ' The proposed name is Fich1 without its last extension plus -CS-, so "run.vcf" suggests
        ' "run-CS-".
        Fich3 = Mid(Fich1, 1, InStrRev(Fich1, ".", -1, CompareMethod.Text) - 1) & "-CS-"


        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"

        Fich_Opt.InitDir = Repert3
        Fich_Opt.FileName = Fich3

        Fich_Opt.RequireExt = "vcf"
        Fich_Opt.DialogTitle = "Choose VCF file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True
        Dim NF1 As Integer

        Chx_Fichier(Fich_Opt, NF1)
        If NF1 Then Exit Sub


        Fich3 = Fich_Opt.FileName
        NOMFICHIER(Fich3, Repert3, Fich3, Idf)
        ' Only the names are compared, not the folders, and under Option Compare Text case is
        ' ignored.
        If Fich3 = Fich1 Then
            Title = "File name error !"
            Msg = "Selected file name is the same as VCF input file !" & vbCrLf
            Msg &= "Please give a different file name..." & vbCrLf
            Msg &= Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If
        File_SNP.Text = Fich3
        Run_Procs.Enabled = True

    End Sub

    ''' <summary>
    ''' Init is cleared before the call, so the input dialog opens only on the first showing.
    ''' </summary>
    Private Sub SNP_Cons_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Init Then
            Init = False
            Input_File_Click(Input_File, New System.EventArgs)

        End If
    End Sub

    Private Sub SNP_Cons_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The font size is scaled by FTP and made bold.
        Font = New System.Drawing.Font(Font.Name, Font.Size * FTP, FontStyle.Bold)

        Top = 0
        Left = 0


        Init = True
        ReDim T_I_Cs_L(0)

    End Sub

    ''' <summary>
    ''' Loads the slot into the working record and shows the selection form without waiting. Annul
    ''' starts True, which makes Retour_Select_Ind discard the edits unless it has been cleared by
    ''' then.
    ''' </summary>
    Private Sub Cs_Param()

        Annul = True
        Copy_Sel_I_Cs(T_I_Cs, T_I_Cs_L(Cur_Cs))

        T_Appelant = "SNP_Cons"
        SelectionI.Show()
    End Sub

    Private Sub CS_Name_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Allows only Backspace, Enter, "-", digits, letters of either case and "_"; any other key
        ' becomes Chr(0) and is marked handled.
        If (KeyAscii <> System.Windows.Forms.Keys.Back) And (KeyAscii <> System.Windows.Forms.Keys.Enter) And (KeyAscii <> 45) And (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And (KeyAscii < System.Windows.Forms.Keys.A Or KeyAscii > System.Windows.Forms.Keys.Z) And (KeyAscii <> 95) And (KeyAscii < 97 Or KeyAscii > 122) Then
            KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub DataGrid_1_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGrid_1.RowEnter
        ' The slot number is read from column 0 of the row, since slot 0 is the template.
        Cur_Cs = DataGrid_1.Rows(e.RowIndex).Cells(0).Value
        ' Rows whose slot number is 0 or below keep Edit and Remove disabled.
        If Cur_Cs > 0 Then
            Cs_Edit.Enabled = True
            Cs_Suppr.Enabled = True
        Else
            Cs_Edit.Enabled = False
            Cs_Suppr.Enabled = False
        End If
    End Sub

End Class
