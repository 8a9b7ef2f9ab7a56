' Merges several specific-allele result files (.SpAl) into one tab-separated output file with one
' line per chromosome position. Files are chosen one at a time. Each file, with the group settings
' picked for it in the SNP_SpecAll_CHX dialog, is kept as an entry in VGroup, whose slots start at
' 1. A grid row stores each entry's slot number in column 0, VGroup_Sel marks which slots are in
' use, and N_Cs and N_CsT track the count and upper bound. Output_File_Click names the output and
' enables Run_Procs. Run_Procs first packs the slots and checks that all files describe the same
' accessions in the same order. It then reads every file's data lines into per-chromosome lists
' and writes them sorted by position, with the entries of all files at one position joined on one
' line.
Option Compare Text

Partial Friend Class SNP_SpecAll_Concat
    ''' <summary>
    ''' Fich1 and Repert1 hold the name and folder of the input file picked last in Cs_Ajout_Click;
    ''' Fich3 and Repert3 name the output file set in Output_File_Click.
    ''' </summary>
    Dim Fich1, Fich2, Fich3, NFich, Repert1, Repert2, Repert3 As String
    Dim NChr, NbChr As Integer
    Dim Cur_Chr, N_Chr As String
    Dim FichLog As String
    Dim Num_Fich As Integer
    Dim Init As Boolean = True
    Dim Suite As Boolean
    ''' <summary>
    ''' N_Cs counts slots in use and N_CsT is the upper bound of VGroup; the add and delete handlers
    ''' keep N_CsT minus N_Cs equal to the number of unused slots from 1 to N_CsT.
    ''' </summary>
    Dim N_CsT, N_Cs As Short
    Dim Retour As Short
    ''' <summary>
    ''' Slot of the entry being added, edited or deleted; RowEnter sets it from the row entered.
    ''' </summary>
    Dim Cur_Cs As Integer
    Dim R As DataGridViewRow
    Dim NInd_Sel As Integer
    Dim NIind_Name() As String
    Dim IdInv() As Integer
    Dim Ni_M As Long
    Dim UNb1 As Integer
    Dim Modif As Boolean
    Dim CT As String
    Dim NF As Integer
    Dim VGroup() As Déclarations.ConcatAll
    Dim VGroup_Sel() As Boolean
    Dim A_Param As String
    Dim UNbAl As Integer

    ''' <summary>
    ''' One chromosome's entries gathered from all files; each data line appends one Als to Pos,
    ''' whose element 0 is never filled.
    ''' </summary>
    Structure Chr
        Dim Chrom As String
        Dim Pos() As Als
    End Structure

    ''' <summary>
    ''' One data line: NG is the slot of the file it came from, G the value of that file's chosen
    ''' group column, and Acc holds one code per accession from index 1 to UNb1.
    ''' </summary>
    Structure Als
        Dim Pos As Long
        Dim Ref As String
        Dim Alt As String
        Dim G As String
        Dim NG As Byte
        Dim Acc() As String
    End Structure

    ''' <summary>
    ''' Only when the grid has more than one row is the run group enabled.
    ''' </summary>
    Private Sub MAJ_Buttons()

        If DataGrid_1.RowCount > 1 Then
            GB_Run.Enabled = True
        Else
            GB_Run.Enabled = False
        End If

    End Sub

    Private Sub Cs_Ajout_Click(sender As System.Object, e As System.EventArgs) Handles Cs_Ajout.Click

        Dim NomF As String = ""


        Chx_FichInit(Fich_Opt)

        Fich_Opt.Filters = "Specific allels identification file results (.SpAl)|*.SpAl"

        Fich_Opt.DialogTitle = "Choose the Specific allels results file to view"


        Dim Cancel As Integer
        Chx_Fichier(Fich_Opt, Cancel)
        If Cancel <> 0 Then
            Exit Sub
        End If

        Fich1 = Fich_Opt.FileName

        ' The chosen path is split by NOMFICHIER into the folder Repert1 and the name Fich1, which
        ' Run_Procs joins again to open the file.
        NOMFICHIER(Fich1, Repert1, Fich1, NomF)
        If Cancel <> 0 Then
            Exit Sub
        End If

        CurGroup.Rep = Repert1
        CurGroup.Fich = Fich1
        CurGroup.UNb = 0
        CurGroup.NGRs = 0

        ' Annul is set True before the SNP_SpecAll_CHX dialog, which works on CurGroup; if it is
        ' still True afterwards nothing is stored.
        Annul = True
        SNP_SpecAll_CHX.ShowDialog()
        If Annul Then
            Exit Sub
        End If

        Dim ChAll As Short

        ' With no unused slot a new one is added at the end; otherwise the lowest unused slot is
        ' reused, e.g. with slots 1 to 3 and slot 2 deleted, the new entry goes into slot 2 and
        ' N_CsT stays 3.
        If N_Cs = N_CsT Then
            Cur_Cs = N_Cs + 1
            ReDim Preserve VGroup(Cur_Cs)
            ReDim Preserve VGroup_Sel(Cur_Cs)
            N_CsT = N_CsT + 1
        Else
            Cur_Cs = 0
            For ChAll = 1 To UBound(VGroup)
                If Not VGroup_Sel(ChAll) Then
                    Cur_Cs = ChAll
                    Exit For
                End If
            Next
        End If
        N_Cs = N_Cs + 1

        VGroup(Cur_Cs) = CurGroup


        With DataGrid_1

            ' The row gets its values before it is added, since adding the first row enters it.
            If .RowCount = 0 Then
                R = New DataGridViewRow
                R.CreateCells(DataGrid_1)
            Else
                R = .Rows(0).Clone
            End If
            ' Column 0 stores the slot number, which Cs_Suppr and RowEnter read back to find the entry.
            R.Cells(0).Value = Cur_Cs
            R.Cells(1).Value = VGroup(Cur_Cs).Fich
            ' Column 2 shows the chosen group's name, GRs indexed by NG.
            R.Cells(2).Value = VGroup(Cur_Cs).GRs(VGroup(Cur_Cs).NG)
            .Rows.Add(R)
        End With


        VGroup_Sel(Cur_Cs) = True


        MAJ_Buttons()

    End Sub

    Private Sub Cs_Edit_Click(sender As System.Object, e As System.EventArgs) Handles Cs_Edit.Click


        ' The current slot's entry is loaded into CurGroup with UNb reset to 0; if the dialog
        ' leaves Annul True the stored entry is kept unchanged.
        Annul = True
        CurGroup = VGroup(Cur_Cs)
        CurGroup.UNb = 0


        SNP_SpecAll_CHX.ShowDialog()
        If Annul Then
            Exit Sub
        End If


        VGroup(Cur_Cs) = CurGroup


        With DataGrid_1
            ' The current row is rewritten in place and keeps the same slot in column 0.
            Dim NRow As Single = .CurrentRow.Index
            .Rows(NRow).Cells(0).Value = Cur_Cs
            .Rows(NRow).Cells(1).Value = VGroup(Cur_Cs).Fich
            .Rows(NRow).Cells(2).Value = VGroup(Cur_Cs).GRs(VGroup(Cur_Cs).NG)
        End With

        VGroup_Sel(Cur_Cs) = True


        MAJ_Buttons()


    End Sub

    Private Sub Cs_Suppr_Click(sender As System.Object, e As System.EventArgs) Handles Cs_Suppr.Click

        Cur_Cs = CInt(DataGrid_1.Rows(DataGrid_1.CurrentRow.Index).Cells(0).Value)


        ' Deleting the top slot shrinks both arrays; any other slot stays as an unflagged gap, for
        ' Cs_Ajout_Click to reuse and Run_Procs_Click to pack away.
        If N_CsT = Cur_Cs Then
            N_CsT = N_CsT - 1
            ReDim Preserve VGroup(N_CsT)
            ReDim Preserve VGroup_Sel(N_CsT)
        Else
            VGroup_Sel(Cur_Cs) = False
        End If
        N_Cs = N_Cs - 1

        DataGrid_1.Rows.Remove(DataGrid_1.Rows(DataGrid_1.CurrentRow.Index))

        If DataGrid_1.RowCount = 0 Then
            Cs_Suppr.Enabled = False
            GB_Run.Enabled = False
        End If

        MAJ_Buttons()


    End Sub

    Private Sub Run_Procs_Click(sender As System.Object, e As System.EventArgs) Handles Run_Procs.Click

        Dim P_Start, P_Stop As Date
        Dim P_Dif As Date

        Dim NI, I, J, K, K1, Chr1, NiMax As Integer
        Dim GPos1, GPos2 As Long

        P_Start = TimeOfDay

        TELLAVEL_Main.Cursor = Cursors.WaitCursor()
        TELLAVEL_Main.PB1.Visible = True

        Dim St, S(), S1 As String
        Dim X1, X2, X3 As Byte
        Dim NC, L, NCol, NA1, NB1 As Integer

        Dim ChrTot(0) As Chr

        Suite = True


        ' Each unselected slot is overwritten by shifting later entries down one place, from the
        ' last slot down so the flags still match, and the arrays are then trimmed to N_Cs
        ' entries. Each row first takes the slot number its entry will have.
        If N_Cs <> N_CsT Then
            ' Example: with slots 1 to 4 and slot 2 unused, the row of slot 3 gets 2 and that of
            ' slot 4 gets 3, while the shift copies slot 3 into 2 and slot 4 into 3, and the trim
            ' drops slot 4.
            For Each Row As DataGridViewRow In DataGrid_1.Rows
                K = 0
                For J = 1 To Row.Cells(0).Value
                    If VGroup_Sel(J) Then K += 1
                Next
                Row.Cells(0).Value = K
            Next
            If DataGrid_1.CurrentRow IsNot Nothing Then Cur_Cs = DataGrid_1.CurrentRow.Cells(0).Value
            For I = N_CsT To 1 Step -1
                If Not VGroup_Sel(I) Then
                    For J = I To N_CsT - 1
                        VGroup(J) = VGroup(J + 1)
                    Next

                End If
            Next

            ReDim Preserve VGroup(N_Cs)
            ReDim VGroup_Sel(N_Cs)
            For I = 1 To N_Cs
                VGroup_Sel(I) = True
            Next
            N_CsT = N_Cs
        End If

        ' Every entry must report the accession count UNb of slot 1, or the run stops with a
        ' message.
        UNb1 = VGroup(1).UNb
        For I = 1 To N_Cs
            If VGroup(I).UNb <> UNb1 Then
                Suite = False
            End If
        Next

        If Not Suite Then

            Title = "Procedure aborted..."

            Msg = "Selected files have not the same number of described accessions !" & vbNewLine
            Msg = Msg & "Please remove the wrong file..." & vbNewLine
            Msg = Msg & Err.Description & vbNewLine

            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)

            Exit Sub

        End If

        ' Accession names are compared index by index against slot 1; Option Compare Text makes
        ' the test ignore case.
        For I = 1 To UNb1
            S1 = VGroup(1).Acc(I)
            For J = 2 To N_CsT
                If VGroup(J).Acc(I) <> S1 Then
                    Suite = False
                End If
            Next
        Next
        If Not Suite Then

            Title = "Procedure aborted..."

            Msg = "Selected files do not contains the same described accessions !" & vbNewLine
            Msg = Msg & "(Not same accessions or not in the same order ineach file...)" & vbNewLine
            Msg = Msg & "Please verify input files..." & vbNewLine
            Msg = Msg & Err.Description & vbNewLine

            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)

            Exit Sub

        End If

        'Lire les fichiers individuellement
        On Error GoTo 0


        A_Param = vbNullString


        For NI = 1 To N_CsT

            Dim OF2 As Integer

            ' Accession J is read from column J + NC and the group value from column 3 + NG; X1
            ' and X3, the group's NG and NG1, pick the parts kept from each accession value.
            NC = VGroup(NI).NGRs + 3
            X1 = VGroup(NI).NG
            X3 = VGroup(NI).NG1

            OF2 = FreeFile()
            FileOpen(OF2, VGroup(NI).Rep & "\" & VGroup(NI).Fich, OpenMode.Input)

            Retour = 1

            St = LineInput(OF2)

            ' The first line of each file goes into A_Param, so the output starts with the header
            ' lines of all files in slot order.
            If NI = 1 Then
                A_Param = St
            Else
                A_Param = A_Param & vbNewLine & St
            End If


            ' Only a file whose first line starts with "##" is read further. Its later "##" lines
            ' are added to A_Param and its "#CHROM" line is skipped. Data then runs to the end of
            ' the file or to a line that is exactly "##".
            If Strings.Left(St, 2) = "##" Then

                While Not EOF(OF2)
                    St = LineInput(OF2)

                    If Strings.Left(St, 2) = "##" Then
                        A_Param = A_Param & vbNewLine & St
                    ElseIf Strings.Left(St, 6) = "#CHROM" Then
                        Exit While
                    End If
                End While


                NChr = 0
                ' Entries made by the files before are kept.
                NbChr = UBound(ChrTot)
                Cur_Chr = ""

                While Not EOF(OF2)
                    St = LineInput(OF2)

                    If St = "##" Then Exit While

                    S = Split(St, vbTab)
                    'Position du Chromosome à mettre à jour
                    N_Chr = S(0)
                    ' Whenever the chromosome name changes from the previous line, the entry of
                    ' that name is looked up, and a new entry is made for a name not met yet, so
                    ' files may list different chromosomes in any order.
                    If N_Chr <> Cur_Chr Then
                        Cur_Chr = N_Chr
                        NChr = 0
                        For K = 1 To NbChr
                            If ChrTot(K).Chrom = Cur_Chr Then NChr = K
                        Next

                        If NChr = 0 Then
                            NbChr = NbChr + 1
                            NChr = NbChr
                            ReDim Preserve ChrTot(NbChr)
                            With ChrTot(NbChr)
                                .Chrom = Cur_Chr
                                ReDim .Pos(0)
                            End With

                        End If

                    End If

                    With ChrTot(NChr)
                        ' Lines are appended in file order; ordering by position happens when
                        ' writing.
                        L = UBound(.Pos) + 1

                        ReDim Preserve .Pos(L)
                        With .Pos(L)
                            .Pos = CLng(S(1))
                            .Ref = S(2)
                            .Alt = S(3)
                            .NG = NI
                            Chr1 = VGroup(NI).NG

                            .G = S(3 + Chr1)

                            ReDim .Acc(UNb1)
                            For J = 1 To UNb1
                                If S(J + NC) <> "." Then

                                    ' Example: with NG = 1 and NG1 = 2, "0-1-1" splits into "0",
                                    ' "1", "1" and is stored as "11"; a "." is stored as "00", the
                                    ' code later read as no value.
                                    Dim V2() As String = Split(S(J + NC), "-")
                                    .Acc(J) = V2(X1) & V2(X3)
                                Else
                                    .Acc(J) = "00"
                                End If

                            Next

                        End With
                    End With


                End While

            End If

            Retour = 0
            FileClose(OF2)

            If Retour <> 0 Then
                Title = "File error !"
                Msg = "Selected file is not at the right format" & vbNewLine
                Msg = Msg & "Please select another file..." & vbNewLine
                Msg = Msg & Err.Description & vbNewLine

                DgDef = MsgBoxStyle.Critical
                Response = MsgBox(Msg, DgDef, Title)


            End If

        Next NI

        ' Four fixed columns, then one per entry and one per accession, indexed 0 to NCol.
        NCol = 3 + N_Cs + UNb1

        Dim Fichi As Integer
        Fichi = FreeFile()

        ' Opening for output replaces any existing file of that name.
        FileOpen(Fichi, (Repert3 & "\" & Fich3), OpenMode.Output)

        'Ecrire les ##
        PrintLine(Fichi, A_Param)

        'Ecrire la ligne de desriptif des colonnes
        Dim SL(), TAls(,), Sal1() As String

        ReDim SL(NCol)
        SL(0) = "#CHROM"
        SL(1) = "POS"
        SL(2) = "REF"
        SL(3) = "ALT"


        ' Each entry's header is its chosen group name; accession headers are taken from slot 1,
        ' which the checks above made equal in every file.
        For I = 1 To N_Cs
            SL(3 + I) = VGroup(I).GRs(VGroup(I).NG)
        Next

        For I = 1 To UNb1
            SL(3 + N_Cs + I) = VGroup(1).Acc(I)
        Next

        PrintLine(Fichi, Join(SL, vbTab))

        Dim GposTot() As Long, IpTot() As Integer

        For I = 1 To NbChr

            NiMax = UBound(ChrTot(I).Pos)
            ' GposTot and IpTot are filled from index 1 and passed to Tri_Long with the range 1 to
            ' NiMax; IpTot is then used as the order of the entries by position.
            ReDim GposTot(NiMax), IpTot(NiMax)

            For NI = 1 To NiMax
                GposTot(NI) = CLng(ChrTot(I).Pos(NI).Pos)
            Next
            '
            'Trier le tableau/gpos
            '
            Tri_Long(GposTot, IpTot, 1, NiMax)


            ' The entries are walked in position order. NA1 to NB1 spans one run of equal
            ' positions, and a run is written when the next different position or the chromosome's
            ' end is reached.
            NA1 = 1
            GPos1 = ChrTot(I).Pos(IpTot(1)).Pos

            For NI = 1 To NiMax + 1

                ' Past the last entry GPos2 becomes -1, so the final run differs from it and is
                ' written unless its own position is -1.
                If NI > NiMax Then GPos2 = -1 Else GPos2 = ChrTot(I).Pos(IpTot(NI)).Pos
                If GPos2 <> GPos1 Then
                    ReDim SL(NCol)
                    SL(0) = ChrTot(I).Chrom
                    ' POS, REF and ALT come from the first entry of the run in sorted order; other
                    ' entries at the same position add only their own group and accession values.
                    SL(1) = ChrTot(I).Pos(IpTot(NA1)).Pos
                    SL(2) = ChrTot(I).Pos(IpTot(NA1)).Ref
                    SL(3) = ChrTot(I).Pos(IpTot(NA1)).Alt

                    ReDim Sal1(N_Cs)
                    ' For each run, every entry column starts as "." and every accession value as
                    ' "00". An entry writes into the row given by its NG, so a file with two lines
                    ' at one position keeps the later one in sorted order.
                    ReDim TAls(N_Cs, UNb1)

                    For K = 1 To N_Cs
                        For K1 = 1 To UNb1
                            TAls(K, K1) = "00"
                        Next
                    Next

                    For K = 1 To N_Cs
                        Sal1(K) = "."
                    Next


                    For K = NA1 To NB1
                        X2 = ChrTot(I).Pos(IpTot(K)).NG
                        Sal1(X2) = ChrTot(I).Pos(IpTot(K)).G
                        For K1 = 1 To UNb1
                            TAls(X2, K1) = ChrTot(I).Pos(IpTot(K)).Acc(K1)

                        Next
                    Next

                    For K = 1 To N_Cs
                        SL(3 + K) = Sal1(K)
                    Next

                    ' Each accession column takes the value of the lowest-numbered entry whose
                    ' code isn't "00", prefixed by that entry number. Str adds a leading space, so
                    ' entry 2 with "11" gives " 2-11". With no such entry, the column is ".".
                    For K1 = 1 To UNb1
                        SL(3 + N_Cs + K1) = "."
                        For K = 1 To N_Cs
                            If TAls(K, K1) <> "00" Then
                                SL(3 + N_Cs + K1) = Str(K) & "-" & TAls(K, K1)
                                Exit For
                            End If
                        Next
                    Next


                    PrintLine(Fichi, Join(SL, vbTab))


                    ' The next run starts at the current entry, which is also its last index so
                    ' far.
                    NA1 = NI
                    GPos1 = GPos2
                    NB1 = NI
                Else
                    NB1 = NI
                End If

            Next

        Next

        FileClose(Fichi)

        P_Stop = TimeOfDay
        ' The difference of the two times of day is turned back into a Date so Format can show it
        ' as HH:mm:ss.
        P_Dif = Date.FromOADate(P_Stop.ToOADate - P_Start.ToOADate)
        Me.Cursor = Cursors.Default()

        Title = "Completed Consensus SNP Accession !"
        Msg = "New VCF file " & Fich1 & vbNewLine
        Msg = Msg & "writen in VCF file " & File_SNP.Text & vbNewLine
        Msg = Msg & " in time of: " & Format(P_Dif, "HH:mm:ss")

        DgDef = MsgBoxStyle.Information
        Response = MsgBox(Msg, DgDef, Title)

        TELLAVEL_Main.Cursor = Cursors.Default()
        TELLAVEL_Main.PB1.Visible = False

    End Sub

    Private Sub Info_Stats_Click(sender As System.Object, e As System.EventArgs) Handles Info_Stats.Click

        ' Title and Msg are filled with the last chosen input file and CT before Info_Fichier is
        ' shown; disposing its default instance first makes ShowDialog open a new form.
        Title = "Parameters analysis of current results file"
        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Msg = Msg & CT & vbNewLine

        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()


    End Sub

    Private Sub Output_File_Click(sender As System.Object, e As System.EventArgs) Handles Output_File.Click

        Dim I As Integer
        Dim NomF As String = ""

        Chx_FichInit(Fich_Opt)

        Fich3 = Mid(Fich1, 1, InStrRev(Fich1, ".") - 1) & "-CS-"
        Fich3 = "Concat"

        ' The name is "Concat" followed, for each slot, by the group name from its 7th character
        ' up to just before its last "(". For example, "Group:Alpha (5)" adds "Alpha ". A name
        ' without a "(" at position 7 or later gives Mid a negative length, which throws.
        For I = 1 To N_CsT
            Fich3 = Fich3 & " " & Mid(VGroup(I).GRs(VGroup(I).NG), 7, InStrRev(VGroup(I).GRs(VGroup(I).NG), "(") - 7)
        Next

        Fich_Opt.Filters = "Specific allels identification file results (.SpAl)|*.SpAl"
        Fich_Opt.InitDir = (Repert3)
        Fich_Opt.FileName = (Fich3)


        Fich_Opt.RequireExt = "SpAl"
        Fich_Opt.DialogTitle = "Choose the Specific allels results file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True

        Dim Cancel As Integer
        Chx_Fichier(Fich_Opt, Cancel)
        If Cancel <> 0 Then
            Exit Sub
        End If

        Fich3 = Fich_Opt.FileName
        NOMFICHIER(Fich3, Repert3, Fich3, NomF)

        ' Only Fich1, the last file picked in Cs_Ajout_Click, is compared; Option Compare Text
        ' makes the test ignore case.
        If Fich3 = Fich1 Then
            Title = "File name error !"
            Msg = "Selected file name is the same as a SP_All input file !" & vbNewLine
            Msg = Msg & "Please give a different file name..." & vbNewLine
            Msg = Msg & Err.Description & vbNewLine

            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub

        End If

        ' Run_Procs becomes usable only once an output name has been accepted.
        File_SNP.Text = Fich3
        Run_Procs.Enabled = True

    End Sub

    Private Sub SNP_SpecAll_Concat_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        ' Init is set in Load and cleared on the first Shown.
        If Init Then


            Init = False

        End If
    End Sub

    Private Sub SNP_SpecAll_Concat_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' The form's font is scaled by FTP and made bold, and the form is placed at the screen's
        ' top-left corner.
        Font = New Font(Font.Name, Font.Size * FTP, FontStyle.Bold)

        Top = 0
        Left = 0

        Init = True
        ' Slot 0 is created empty so entry slots start at 1; RowEnter treats a row value of 0 as
        ' no entry.
        ReDim VGroup(0)


    End Sub

    Private Sub DataGrid_1_RowEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGrid_1.RowEnter
        ' The slot number is read from column 0 of the row, since a deletion leaves other slots in place.
        Cur_Cs = DataGrid_1.Rows(e.RowIndex).Cells(0).Value

        ' Edit and Delete are enabled only for a row holding a slot above 0.
        If Cur_Cs > 0 Then
            Cs_Edit.Enabled = True
            Cs_Suppr.Enabled = True
        Else
            Cs_Edit.Enabled = False
            Cs_Suppr.Enabled = False
        End If

    End Sub
End Class
