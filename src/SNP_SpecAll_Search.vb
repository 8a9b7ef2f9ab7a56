' Finds alleles that are specific to groups of accessions in a VCF SNP file and writes them to a
' new VCF file with one genotype column per group. The user first picks the input VCF, which gives
' the sample names and resets the shared T_CI accession table. Next comes a ploidy configuration
' file that marks excluded accessions, then a grouping by colour made in the selection form and
' read back by Retour_Select_Ind, and then the output file. Run_Procs_Click streams the VCF and
' keeps a site only when each group has enough valid calls and a dominant homozygous genotype that
' no other group shares. It appends its options to a log file and copies them into the output
' header. Option Compare Text makes every string comparison here case-insensitive, including =,
' InStr and Select Case.
Option Compare Text
Imports System.Windows.Forms
Friend Class SNP_SpecAll_Search

    ''' <summary>
    ''' One accession group: N is its row number, Nb is how many accessions it holds, Coul indexes
    ''' the Couleurs palette, and Sel(1..Nb) holds accession indices into UName, with element 0
    ''' unused.
    ''' </summary>
    Structure Selection
        Dim N As Integer
        Dim Name As String
        Dim Active As Boolean
        Dim Nb As Integer
        Dim Coul As Byte
        Dim Sel() As Integer
    End Structure


    ''' <summary>
    ''' File names without folder, of the input VCF, the ploidy configuration file and the output
    ''' VCF; Repert1 to Repert3 are their folders.
    ''' </summary>
    Dim Fich1 As String
    Dim Fich2 As String
    Dim Fich3 As String
    Dim NFich As String
    Dim Repert1 As String
    Dim Repert2 As String
    Dim Repert3 As String

    Dim Di As Boolean           ' Write detailled information
    Dim Cur_Chr As Integer      ' Control number of CHR code
    Dim NChr As Integer
    Dim NbChr As Integer
    Dim FichLog As String

    Dim Num_Fich As Integer
    Dim Init As Boolean = True
    Dim Index_Ident As Short

    ' Individual selection 
    '---------------------
    Dim SelectionI As New Select_Indiv
    Dim NInd_Sel As Integer
    Dim NIind_Name() As String
    Dim IdInv() As Integer
    Dim UNb1 As Integer

    Dim Modif As Boolean
    ''' <summary>
    ''' Holds the configuration file header after Read_PLC; Run_Procs_Click replaces it with its
    ''' options block, which goes to the log, to the output header and to Info_Stats.
    ''' </summary>
    Dim CT As String            ' Configuration file text
    Dim NF As Integer
    ''' <summary>
    ''' Accession names excluded by the ploidy configuration file; index 0 is unused.
    ''' </summary>
    Dim Exc_Acc() As String
    Dim N_Sel, N_SelT, Cur_Sel As Integer
    ''' <summary>
    ''' Groups 1..N_Sel built by Retour_Select_Ind from accession colours; element 0 is unused.
    ''' </summary>
    Dim T_Sel() As Selection
    ''' <summary>
    ''' Row built by cloning grid row 0, so that later rows copy the layout of the first row.
    ''' </summary>
    Dim R As DataGridViewRow
    '---------------------

    '-----------------------------------------------------
    Private Sub Read_PLC(ByRef Retour As Integer)
        Dim C1 As Integer
        Dim C2 As Integer
        Dim Txt As String
        Dim Ch() As String

        NF = FreeFile()
        FileOpen(NF, Repert2 & "\" & Fich2, OpenMode.Input)

        ' A one-element array keeps UBound at 0, so the exclusion loop below does nothing when the
        ' file lists no excluded accessions.
        ReDim Exc_Acc(0)
        Retour = 1
        Di = True
        '...................................................
        '    Read  Header part of configuration file
        '...................................................
        CT = ""
        ' Only a first line starting with "##" starts the header scan; otherwise that first line
        ' is discarded and the rest is read as data.
        Txt = LineInput(NF)
        If Strings.Left(Txt, 2) = "##" Then
            CT = Txt & vbCrLf
            Do While Not EOF(NF)
                Txt = LineInput(NF)
                If Strings.Left(Txt, 17) = "## - Accessions:" Then
                    CT = CT & Txt & vbCrLf

                    Txt = LineInput(NF)
                    CT = CT & Txt & vbCrLf
                    ' The line after the accessions marker either gives a kept count in its third
                    ' tab field, or reads like "12 accessions kept on 15". Here the phrase is
                    ' turned into a tab, giving the kept count 12 and the total 15.
                    If InStr(Txt, "All accessions kept on:") Then
                        Ch = Split(Txt, vbTab)
                        NInd_Sel = Ch(2)
                    Else
                        Txt = Replace(Txt, " accessions kept on ", vbTab)
                        Ch = Split(Txt, vbTab)
                        NInd_Sel = Ch(1)
                        UNb1 = Ch(2)
                        ' A total larger than the number of samples in the loaded VCF means the
                        ' file belongs to another data set, so reading stops with code 2.
                        Select Case UNb1
                            Case Is > UNb
                                Retour = 2

                                GoTo Sortie
                        End Select

                        ' One line is skipped; the next one holds the excluded accession names in
                        ' tab fields 1 onward.
                        Txt = LineInput(NF)
                        CT = CT & Txt & vbCrLf
                        Txt = LineInput(NF)
                        CT = CT & Txt & vbCrLf
                        Ch = Split(Txt, vbTab)

                        ReDim Exc_Acc(UBound(Ch))
                        For C1 = 1 To UBound(Ch)
                            Exc_Acc(C1) = Ch(C1)
                        Next
                    End If

                ElseIf Txt = "## Ploidy configuration description:" Then

                    ' This marker ends the header; the lines after it are the data part.
                    Exit Do
                Else
                    CT = CT & Txt & vbCrLf

                End If

            Loop
        End If

        '............................................
        '  Read data part of configuration files
        '............................................
        NbChr = 0
        ' In the data part, "CHR" lines are only counted, and each "Acc" line resets the accession
        ' named in field 2 to state 0, which means kept.
        ReDim IdInv(UNb)
        Do While Not EOF(NF)
            Txt = LineInput(NF)                 ' Dipo
            Ch = Split(Txt, vbTab)
            Select Case Ch(0)
                Case "CHR"
                    NbChr += 1

                Case "Acc"
                    For C1 = 1 To UNb
                        If UName(C1) = Ch(2) Then
                            T_CI.Ind2(C1) = 0
                            Exit For
                        End If
                    Next

            End Select
        Loop

        ' Excluded accessions get Ind2 = 2, which makes Retour_Select_Ind leave them out of every
        ' group; the first matching name wins.
        If Not IsNothing(Exc_Acc) Then
            For C1 = 1 To UBound(Exc_Acc)
                For C2 = 1 To UNb
                    If Exc_Acc(C1) = UName(C2) Then
                        T_CI.Ind2(C2) = 2
                        Exit For
                    End If
                Next
            Next
        End If

        Retour = 0

Sortie:
        FileClose(NF)

        ' On success, all four percentage lists go back to their first item (100). The grid and
        ' the groups are cleared, so any grouping made under the previous configuration must be
        ' redone.
        If Retour = 0 Then
            Sp_Percent1.SelectedIndex = 0
            VD_Percent1.SelectedIndex = 0
            Sp_Percent2.SelectedIndex = 0
            VD_Percent2.SelectedIndex = 0

            Init = False
            Sel_ACC.Enabled = True
            Ind_Sel.Text = NInd_Sel & "/" & UNb

            DataGrid_1.Rows.Clear()
            ReDim T_Sel(0)
        Else
            If Retour = 1 Then
                Title = "File error !"
                Msg = "Selected file is not at the right format" & vbCrLf
                Msg = Msg & "Please select another file..." & vbCrLf
                Msg = Msg & Err.Description & vbCrLf
            ElseIf Retour = 2 Then
                Title = "File error !"
                Msg = "Wrong unit number in ploidy configuration file !" & vbCrLf
                Msg = Msg & "Please select another file..." & vbCrLf
                Msg = Msg & Err.Description & vbCrLf
            End If
            DgDef = MsgBoxStyle.Critical + MsgBoxStyle.OkOnly
            Response = MsgBox(Msg, DgDef, Title)

        End If

    End Sub

    '-----------------------------------------------------
    Sub Retour_Select_Ind()
        Dim C1 As Integer
        Dim C2 As Integer
        ' This local shadows the class field Cur_Sel, so building groups leaves the field
        ' untouched.
        Dim Cur_Sel As Integer

        If Annul Then
            Exit Sub
        End If

        N_Sel = 0
        N_SelT = 0

        ' Each distinct non-zero colour among accessions not excluded (Ind2 <> 2) becomes one
        ' group, numbered in order of first appearance. For example, colours 3,0,5,3 for
        ' accessions 1 to 4 give group 1 (colour 3, accessions 1 and 4) and group 2 (colour 5,
        ' accession 3).
        For C1 = 1 To UNb
            If T_CI.Ind2(C1) <> 2 Then
                If T_CI.Couleur(C1) <> 0 Then
                    Cur_Sel = -1
                    For C2 = 1 To N_Sel
                        If T_Sel(C2).Coul = T_CI.Couleur(C1) Then
                            Cur_Sel = C2
                        End If
                    Next
                    If Cur_Sel = -1 Then
                        N_Sel += 1

                        Cur_Sel = N_Sel
                        ReDim Preserve T_Sel(Cur_Sel)
                        T_Sel(Cur_Sel).N = Cur_Sel
                        T_Sel(Cur_Sel).Name = "Selection_" & Cur_Sel
                        T_Sel(Cur_Sel).Coul = T_CI.Couleur(C1)
                        T_Sel(Cur_Sel).Nb = 0
                        ' Sel is sized to the full accession count, since a group can hold at most
                        ' every accession.
                        ReDim T_Sel(N_Sel).Sel(UNb)

                    End If
                    With T_Sel(Cur_Sel)
                        .Nb += 1
                        T_Sel(Cur_Sel).Sel(T_Sel(Cur_Sel).Nb) = C1
                    End With

                End If

            End If

        Next

        For C2 = 1 To N_Sel
            ReDim Preserve T_Sel(N_Sel).Sel(T_Sel(N_Sel).Nb)

        Next

        With DataGrid_1
            .Rows.Clear()
            For C2 = 1 To N_Sel
                ' The first row is added empty and filled in place, and each later row is a clone
                ' of row 0 so that it gets the same layout. The count column shows members over
                ' the kept count from the configuration, e.g. "4/15".
                If .RowCount = 0 Then
                    .Rows.Add()
                    With .Rows(0)
                        .Cells(0).Value = T_Sel(C2).N
                        .Cells(1).Value = T_Sel(C2).Name
                        .Cells(2).Value = T_Sel(C2).Nb & "/" & NInd_Sel

                        .DefaultCellStyle.ForeColor = Couleurs(T_Sel(C2).Coul)
                    End With
                Else
                    R = .Rows(0).Clone
                    R.Cells(0).Value = T_Sel(C2).N
                    R.Cells(1).Value = T_Sel(C2).Name
                    R.Cells(2).Value = T_Sel(C2).Nb & "/" & NInd_Sel
                    R.DefaultCellStyle.ForeColor = Couleurs(T_Sel(C2).Coul)

                    .Rows.Add(R)
                End If
            Next
        End With

        If DataGrid_1.RowCount < 2 Then
            GB_CommonOpt.Enabled = False
            GB_Run.Enabled = False
        Else
            GB_CommonOpt.Enabled = True
            GB_Run.Enabled = True
        End If
        ' The two labels show the first two groups, whose percentages come from the "1" and "2"
        ' lists.
        If N_Sel >= 1 Then
            Sel1.Text = T_Sel(1).Name
            Sel1.ForeColor = Couleurs(T_Sel(1).Coul)
        End If

        If N_Sel >= 2 Then
            Sel2.Text = T_Sel(2).Name
            Sel2.ForeColor = Couleurs(T_Sel(2).Coul)
        End If

    End Sub
    '=======================================================================
    Private Sub Run_Procs_Click(sender As System.Object, _
                                e As System.EventArgs) Handles Run_Procs.Click
        Dim Pl_Ok As Boolean
        Dim Chrom0 As String
        Dim Ch(), Ch1() As String

        Dim Base_Dip() As String
        Dim Base(,) As String
        Dim Occ(,) As Integer

        Dim Num_F As Integer
        Dim C1 As Integer
        Dim C2 As Integer
        Dim C3 As Integer
        Dim NbBase() As Integer
        Dim MaxOcc As Integer
        Dim Cod As Integer
        Dim NbChrom As Short
        Dim Ind_Chrom As Short
        Dim Nrec As Long
        Dim Nrec_End As Long
        Dim Code() As Integer
        Dim NbOk() As Integer

        Dim Code_Gt As Short

        Dim DTD As Date
        Dim DTF As Date
        Dim Chaine As String

        Dim Sel() As Boolean           ' Select if a site has been selected as Ok or not
        Dim Gen() As String

        '-------------------------
        Dim Naccept() As Single        ' Number of accession Ok to accept locus
        Dim NacceptD() As Single       ' Number of accessions Ok to accept a specif. locus value

        Dim NC() As Integer
        Dim Ch3() As String

        Dim NF1 As Integer
        Dim NF2 As Integer


        ' Start time; the elapsed time shown at the end is the difference between two TimeOfDay
        ' values.
        DTD = TimeOfDay
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True

        '---------------------------------------------------
        '   Minimum acceptance percent of common allele
        '---------------------------------------------------
        ReDim NacceptD(N_Sel)
        ReDim Naccept(N_Sel)

        ' Only groups 1 and 2 read thresholds from the lists; they are kept here as whole
        ' percentages for the log text and turned into fractions further down.
        NacceptD(1) = VD_Percent1.SelectedItem
        NacceptD(2) = VD_Percent2.SelectedItem

        Naccept(1) = Sp_Percent1.SelectedItem
        Naccept(2) = Sp_Percent2.SelectedItem

        ' The log name drops the first dot of the input name and appends ".log", e.g. "panel.vcf"
        ' becomes "panelvcf.log" in the input folder; each run appends to it.
        FichLog = Mid(Fich1, 1, InStr(Fich1, ".") - 1) & Mid(Fich1, InStr(Fich1, ".") + 1) & ".log"

        Num_F = FreeFile()
        FileOpen(Num_F, Repert1 & "\" & FichLog, OpenMode.Append)
        '-------------------------------------
        ' Write input options in log file
        '-------------------------------------
        Chaine = "## " & DateString & " - " & TimeString & vbCrLf
        Chaine = Chaine & "## Specific allels search in SNP file: " & Fich1 & vbCrLf
        Chaine = Chaine & "## with configuration file: " & Fich2 & vbCrLf
        Chaine = Chaine & "## saved in file: " & Fich3 & vbCrLf

        For C1 = 1 To N_Sel
            With T_Sel(C1)
                Chaine = Chaine & "## Specific allels of group = " & .Name & vbCrLf
                Chaine = Chaine & "## Group Accessions = "
                For C2 = 1 To .Nb
                    Chaine = Chaine & vbTab & UName(.Sel(C2))
                Next
                Chaine = Chaine & vbCrLf
            End With

        Next

        For C1 = 1 To N_Sel
            With T_Sel(C1)
                Chaine = Chaine & "## Specific allels search user's options for group: " & .Name & vbCrLf
                Chaine = Chaine & "## " & vbTab & NacceptD(C1) & vbTab & " % of valid data in a group to validate a site: " & vbCrLf
                Chaine = Chaine & "## " & vbTab & Naccept(C1) & vbTab & " % of identical accessions in each group to validate a specific genotype" & vbCrLf
            End With
        Next
        CT = Chaine
        '---------------------
        ' End write options
        '---------------------

        Print(Num_F, Strings.StrDup(50, "-") & vbCrLf)
        Print(Num_F, CT)

        FileClose(Num_F)

        '-------------------------- 
        Nrec = 0
        Nrec_End = 0
        Chrom0 = ""
        NbChrom = 0
        Ind_Chrom = -1

        '-----------------------------------
        ' Created new VCF file 
        '-----------------------------------
        NacceptD(1) = VD_Percent1.SelectedItem / 100
        Naccept(1) = Sp_Percent1.SelectedItem / 100
        NacceptD(2) = VD_Percent2.SelectedItem / 100
        Naccept(2) = Sp_Percent2.SelectedItem / 100

        NF2 = FreeFile()
        FileOpen(NF2, Repert3 & "\" & Fich3, OpenMode.Output)

        NF1 = FreeFile()
        FileOpen(NF1, Repert1 & "\" & Fich1, OpenMode.Input)
        ' "##" lines are copied as they are. At "#CHROM" the options block is inserted, followed
        ' by a header with the first nine columns and one column per group named like
        ' "Selection_1(-3-)". The loop then stops so that the next loop starts on the first data
        ' record.
        Do While Not EOF(NF1)
            Chaine = LineInput(NF1)
            If Strings.Left(Chaine, 2) = "##" Then
                Print(NF2, Chaine & vbCrLf)

            ElseIf Strings.Left(Chaine, 6) = "#CHROM" Then
                Print(NF2, Strings.StrDup(50, "-") & vbCrLf)
                Print(NF2, CT)
                Ch1 = Split(Chaine, vbTab)
                ReDim Ch(8 + N_Sel)

                For C3 = 0 To 8
                    Ch(C3) = Ch1(C3)
                Next
                For C2 = 1 To N_Sel
                    Ch(8 + C2) = T_Sel(C2).Name & "(-" & T_Sel(C2).Coul & "-)"
                Next

                Chaine = Join(Ch, vbTab)
                Print(NF2, Chaine & vbCrLf)

                Exit Do
            End If
        Loop
        '-----------------------------------

        Do While Not EOF(NF1)
            Chaine = LineInput(NF1)

            Nrec += 1
            ' A record is considered only when its chromosome name starts with "CHR", in any case.
            ' CHLORO, MITO and CHRUN_RANDOM records are skipped before splitting.
            If UCase(Strings.Left(Chaine, 3)) = "CHR" Then
                Pl_Ok = True
            Else
                Pl_Ok = False
            End If

            If UCase(Strings.Left(Chaine, 6)) = "CHLORO" Then
                Pl_Ok = False
            ElseIf UCase(Strings.Left(Chaine, 4)) = "MITO" Then
                Pl_Ok = False

            ElseIf UCase(Strings.Left(Chaine, 12)) = "CHRUN_RANDOM" Then
                Pl_Ok = False
            Else
                Ch1 = Split(Chaine, vbTab)

                ' Position of the GT subfield within the FORMAT column (field 8), e.g. "GT:AD:DP"
                ' gives 0 and "AD:GT" gives 1; a record without GT is rejected.
                Ch = Split(Ch1(8), ":")
                Code_Gt = -1
                If UBound(Ch) = 0 Then
                    If Ch(0) = "GT" Then
                        Code_Gt = 0
                    End If
                Else
                    For C1 = 0 To UBound(Ch)
                        If Ch(C1) = "GT" Then
                            Code_Gt = C1
                            Exit For
                        End If
                    Next
                End If
                If Code_Gt = -1 Then
                    Pl_Ok = False
                End If

                If Pl_Ok Then
                    If Chrom0 <> Ch1(0) Then
                        NbChrom += 1

                        Ind_Chrom = NbChrom - 1

                        Chrom0 = Ch1(0)
                    End If

                    ' Per-record work arrays are indexed by group 1..N_Sel. Base and Occ start
                    ' with one slot per group and grow as distinct genotypes appear.
                    ReDim Base(N_Sel, 0)
                    ReDim Occ(N_Sel, 0)
                    ReDim Gen(N_Sel)
                    ReDim Sel(N_Sel)

                    ReDim NbOk(N_Sel)
                    ReDim NC(N_Sel)
                    ReDim NbBase(N_Sel)
                    ReDim Code(N_Sel)

                    ' Base_Dip(i) is the GT call of sample i, which sits in column i + 8 and uses
                    ' the same subfield position as FORMAT.
                    ReDim Base_Dip(UNb)
                    For C1 = 1 To UNb
                        Ch = Split(Ch1(C1 + 8), ":")
                        Base_Dip(C1) = Ch(Code_Gt)

                    Next

                    ' MaxOcc tracks the largest distinct-genotype index used by any group on this
                    ' record, so it is the current upper bound of the second dimension of Base and
                    ' Occ. ReDim Preserve can only grow the last dimension, so both arrays grow
                    ' together.
                    MaxOcc = 0

                    For C1 = 1 To N_Sel
                        '-----------------------------
                        '   Scan for a common allele
                        '-----------------------------
                        '     Initialisation
                        Sel(C1) = True
                        With T_Sel(C1)
                            Code(C1) = -1
                            NbBase(C1) = 0

                            ' Base(g, k) is the k-th distinct genotype string of group g, Occ(g,
                            ' k) is its count and Code(g) is the last k used, or -1 if none. For
                            ' example, the calls 0/0, 0/0, ./. and 1/1 give Base 0/0 and 1/1, Occ
                            ' 2 and 1, Code 1 and NbBase 3.
                            For C2 = 1 To .Nb
                                Gen(C1) = Base_Dip(.Sel(C2))

                                ' A call with a missing allele ("." or "./.") does not count toward
                                ' the group's valid data.
                                If InStr(Gen(C1), ".") = 0 Then

                                    NbBase(C1) += 1         ' Taille du groupe
                                    Cod = -1
                                    For C3 = 0 To Code(C1)
                                        If Base(C1, C3) = Gen(C1) Then
                                            ' Base already counted
                                            Cod = C3
                                            Exit For
                                        End If
                                    Next

                                    If Cod = -1 Then
                                        Code(C1) += 1
                                        Cod = Code(C1)
                                        If Code(C1) > MaxOcc Then

                                            MaxOcc = Code(C1)
                                            ReDim Preserve Base(N_Sel, MaxOcc)
                                            ReDim Preserve Occ(N_Sel, MaxOcc)
                                        End If
                                        Base(C1, Code(C1)) = Gen(C1)
                                    End If

                                    Occ(C1, Cod) += 1
                                End If

                            Next

                            ' Valid-data test: with 10 accessions and 80%, Ceiling(8) = 8
                            ' non-missing calls are needed. A group that fails rejects the whole
                            ' site.
                            If NbBase(C1) < Math.Ceiling(.Nb * NacceptD(C1)) Then
                                ' Non valid Chlosyn number case
                                Sel(C1) = False
                                Pl_Ok = False
                            End If
                        End With

                    Next

                    ' Second pass: picks each group's most frequent genotype; with the strict > a
                    ' tie keeps the one seen first. With NbBase 8 and 75%, that genotype needs
                    ' Ceiling(6) = 6 occurrences. A group with no valid call keeps MaxOcc at -1
                    ' and fails here.
                    If Pl_Ok Then
                        For C1 = 1 To N_Sel
                            If Sel(C1) Then
                                MaxOcc = -1
                                For C2 = 0 To Code(C1)
                                    If Occ(C1, C2) > MaxOcc Then
                                        MaxOcc = Occ(C1, C2)
                                        NbOk(C1) = MaxOcc
                                        Gen(C1) = Base(C1, C2)
                                    End If
                                Next
                                If MaxOcc < Math.Ceiling(NbBase(C1) * Naccept(C1)) Then
                                    Sel(C1) = False
                                    Pl_Ok = False
                                End If
                            End If

                        Next
                    End If

                    If Pl_Ok Then
                        For C1 = 1 To N_Sel
                            ' The allele count comes from the string length, e.g. "0/0" gives 2
                            ' and "0/0/0/0" gives 4. Adjacent alleles are then compared, so any
                            ' heterozygous dominant genotype rejects the site.
                            NC(C1) = (Len(Gen(C1)) + 1) / 2
                            ' A phased genotype is split as unphased: 0|0 as 0/0.
                            Ch3 = Split(Replace(Gen(C1), "|", "/"), "/")

                            For C2 = 0 To NC(C1) - 2
                                If Ch3(C2) <> Ch3(C2 + 1) Then
                                    Pl_Ok = False
                                    Exit For
                                End If
                            Next

                        Next
                    End If

                    ' Each pair of groups must differ: equal ploidy needs unequal strings, and
                    ' with unequal ploidy the shorter string must not occur inside the longer one.
                    ' So "0/0" against "0/0/0/0" rejects the site, while "1/1" against "0/0/0/0"
                    ' keeps it.
                    If Pl_Ok Then
                        For C1 = 1 To N_Sel - 1
                            For C2 = C1 + 1 To N_Sel

                                If NC(C1) = NC(C2) Then
                                    If Gen(C1) = Gen(C2) Then
                                        Sel(C1) = False
                                        Pl_Ok = False
                                        Exit For
                                    End If
                                ElseIf NC(C1) > NC(C2) Then
                                    If InStr(Gen(C1), Gen(C2)) > 0 Then
                                        Sel(C1) = False
                                        Pl_Ok = False
                                        Exit For
                                    End If
                                Else
                                    If InStr(Gen(C2), Gen(C1)) > 0 Then
                                        Sel(C1) = False
                                        Pl_Ok = False
                                        Exit For
                                    End If
                                End If
                            Next
                            If Not Pl_Ok Then
                                Exit For
                            End If
                        Next
                    End If

                    If Pl_Ok Then
                        '-------------------------------------------------------------------------------
                        '   Write a record of new VCF for selected sites that are not only in one group
                        '-------------------------------------------------------------------------------
                        ReDim Ch(8 + N_Sel)

                        ' Columns 0 to 7 are copied, FORMAT becomes just "GT", and each group
                        ' column holds that group's dominant genotype.
                        For C1 = 0 To 7
                            Ch(C1) = Ch1(C1)
                        Next
                        Ch(8) = "GT"
                        For C1 = 1 To N_Sel
                            Ch(8 + C1) = Gen(C1)
                        Next

                        Print(NF2, Join(Ch, vbTab) & vbCrLf)
                        Nrec_End += 1   ' Number of records in output file
                    End If

                    ' Every 10,000 records the label shows the current chromosome and position,
                    ' and then the written count over the scanned count.
                    If Nrec Mod 10000 = 0 Then
                        Count.Text = Ch1(0) & " / " & Format(CInt(Ch1(1)), "N0") & vbCrLf
                        Count.Text = Count.Text & Format(Nrec_End, "N0") & " / " & Format(Nrec, "N0")
                        Count.Refresh()
                        Refresh()
                    End If
                End If

            End If

        Loop

        FileClose(NF1)
        FileClose(NF2)
        DTF = TimeOfDay

        Cursor = Cursors.Default

        If Nrec_End = 0 Then

            Title = "Unsuccessfull specific group allels SNP procedure !"
            Msg = "With VCF SNP file: " & Fich1 & vbCrLf
            Msg = Msg & "Not writen in VCF file: " & File_SNP.Text & vbCrLf
            Msg = Msg & Format(Nrec_End, "#,#") & " records scaned / " & Format(Nrec, "#,#") & vbCrLf
            ' The OADate difference of the two times is a fraction of a day, which is formatted as
            ' a duration, e.g. 0.5 gives 12:00:00.
            Msg = Msg & " in time of: " & Format(Date.FromOADate(DTF.ToOADate - DTD.ToOADate), "HH:mm:ss")
            DgDef = MsgBoxStyle.Exclamation
        Else
            Title = "Completed specific group allels SNP procedure !"
            Msg = "With VCF SNP file: " & Fich1 & vbCrLf
            Msg = Msg & "writen in VCF file: " & File_SNP.Text & vbCrLf
            Msg = Msg & Format(Nrec_End, "#,#") & " records scaned / " & Format(Nrec, "#,#") & vbCrLf
            Msg = Msg & " in time of: " & Format(Date.FromOADate(DTF.ToOADate - DTD.ToOADate), "HH:mm:ss")
            DgDef = MsgBoxStyle.Information

        End If

        Response = MsgBox(Msg, DgDef, Title)

        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False

    End Sub
    '-----------------------------------------------------
    Private Sub Info_Stats_Click(sender As System.Object, e As System.EventArgs) Handles Info_Stats.Click

        Title = "Parameters analysis of current results file"
        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Msg = Msg & CT & vbCrLf
        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()

    End Sub
    '-----------------------------------------------------
    '   Modification des noms des selections
    '-----------------------------------------------------
    Private Sub DataGrid_1_CellEndEdit(sender As System.Object, _
                                       e As System.Windows.Forms. _
                                       DataGridViewCellEventArgs) Handles DataGrid_1.CellEndEdit

        ' Only the name column (1) of a data row is handled; grid row r maps to T_Sel(r + 1).
        If e.ColumnIndex <> 1 Or e.RowIndex = -1 Then
            Exit Sub
        End If

        Cur_Sel = e.RowIndex + 1
        If DataGrid_1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> T_Sel(Cur_Sel).Name Then
            T_Sel(Cur_Sel).Name = DataGrid_1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End If
        If UBound(T_Sel) >= 1 Then
            Sel1.Text = T_Sel(1).Name
        End If
        If UBound(T_Sel) >= 2 Then
            Sel2.Text = T_Sel(2).Name
        End If

    End Sub
    '-----------------------------------------------------
    '   Fichier d'entree VCF 
    '-----------------------------------------------------
    Private Sub Input_File_Click(sender As System.Object, e As System.EventArgs) Handles Input_File.Click
        Dim Pat As String = ""
        Dim Ch() As String, Txt As String
        Dim C1 As Integer
        Dim Retour As Integer

        Run_Procs.Enabled = False

        File_VCF.Text = "No selected file..."
        File_PLC.Text = "No selected file..."
        File_SNP.Text = "No selected file..."
        PLC_File.Enabled = False
        GB_Run.Enabled = False

        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Chx_Fichier(Fich_Opt, Retour)
        If Retour Then
            Exit Sub
        End If
        Fich1 = Fich_Opt.FileName
        ' The later path joins use Repert1 & "\" & Fich1, so from here Repert1 is read as the
        ' folder and Fich1 as the bare name.
        NOMFICHIER(Fich1, Repert1, Fich1, Pat)
        '..........................
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
        '..........................
        Retour = 1
        If EOF(1) Then Txt = "" Else Txt = LineInput(1)

        ' The first line must start with "##fileformat=VCFv"; an empty file or another first line
        ' stops loading with Retour = 1.
        If Strings.Left(Txt, 17) = "##fileformat=VCFv" Then

            Do While Not EOF(1)

                Txt = LineInput(1)

                If Strings.Left(Txt, 6) = "#CHROM" Then

                    Ch = Split(Txt, vbTab)
                    ' Sample count is the column count minus the nine fixed VCF columns, e.g. 12
                    ' columns give 3 samples, stored 1-based in UName.
                    UNb = UBound(Ch) + 1 - 9
                    ReDim UName(UNb)
                    ReDim NIind_Name(UNb)

                    For C1 = 1 To UNb
                        UName(C1) = Ch(C1 + 8)
                        NIind_Name(C1) = UName(C1)
                    Next
                    Retour = 0
                    Exit Do
                End If
            Loop
        Else
            Retour = 1
        End If
        FileClose(1)

        If Retour Then
            Exit Sub
        End If

        '-------------------------------------------------------
        '   Read individual data and Set individual selection
        '-------------------------------------------------------

        SelectionI.Dispose()
        SelectionI = Nothing
        SelectionI = New Select_Indiv()
        ' New instance of class Select_Indiv
        SelectionI.MdiParent = TELLAVEL_Main

        NInd_Sel = UNb
        Ind_Sel.Text = NInd_Sel & "/" & UNb

        ' Every accession starts kept (Ind2 = 0) and without colour, so no group exists until the
        ' selection form assigns colours.
        ReDim T_CI.Indiv(UNb), T_CI.Ind0(UNb), T_CI.Ind1(UNb), T_CI.Ind2(UNb), T_CI.Couleur(UNb)
        T_CI.Ni = UNb
        T_CI.Nti = UNb
        T_CI.Id_Num = False
        T_CI.Id_Name = "Units"
        For C1 = 1 To UNb
            T_CI.Ind0(C1) = UName(C1)
            T_CI.Ind1(C1) = C1
            T_CI.Ind2(C1) = 0
            T_CI.Indiv(C1) = C1
            T_CI.Couleur(C1) = 0
        Next

        Repert2 = Repert1
        File_VCF.Text = Fich1
        ' Default names are built from the text before the first dot of the input name;
        ' Output_File_Click rebuilds the output name from the last dot.
        Fich2 = "Stats-Window-" & Mid(Fich1, 1, InStr(Fich1, ".") - 1)

        Repert3 = Repert1

        Fich3 = Mid(Fich1, 1, InStr(Fich1, ".") - 1) & "-GT"

        ' Each list runs from 100 down to 50 (51 items), with index 0 meaning 100%.
        With Sp_Percent1
            .Items.Clear()
            For C1 = 100 To 50 Step -1
                .Items.Add(C1)
            Next

            .SelectedIndex = 0
        End With

        With Sp_Percent2
            .Items.Clear()
            For C1 = 100 To 50 Step -1
                .Items.Add(C1)
            Next

            .SelectedIndex = 0
        End With

        With VD_Percent1
            .Items.Clear()
            For C1 = 100 To 50 Step -1
                .Items.Add(C1)
            Next

            .SelectedIndex = 0
        End With

        With VD_Percent2
            .Items.Clear()
            For C1 = 100 To 50 Step -1
                .Items.Add(C1)
            Next

            .SelectedIndex = 0
        End With


        PLC_File.Enabled = True

        DataGrid_1.Rows.Clear()
        ReDim T_Sel(0)

        Sel_ACC.Enabled = False

    End Sub

    '-----------------------------------------------------
    '   Lecture d'un fichier de configuration patron
    '-----------------------------------------------------
    Private Sub PLC_File_Click(sender As System.Object, e As System.EventArgs) Handles PLC_File.Click

        Dim Pat As String = ""
        Dim Retour As Integer
        '-----------------------------------------------------
        '   Selection du fichier "Dipocotyles configuration"
        '-----------------------------------------------------

        Chx_FichInit(Fich_Opt)
        Fich3 = ""
        Fich_Opt.Filters = "Plody configuration file (.plc)|*.plc"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.FileName = Fich3
        Fich_Opt.RequireExt = "plc"
        Fich_Opt.DialogTitle = "Choose plc file to edit..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = False
        Chx_Fichier(Fich_Opt, Retour)
        If Retour Then
            Exit Sub
        End If
        Fich2 = Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, Pat)
        '-------------------------------------
        '   PLC configuration file selection
        '-------------------------------------
        Read_PLC(Retour)
        If Retour Then

            Exit Sub
        End If
        File_PLC.Text = Fich2

    End Sub
    '-----------------------------------------------------
    '   Fichier de resultat avec ecriture des GT
    '------------------------------------------------------

    Private Sub Output_File_Click(sender As System.Object, e As System.EventArgs) Handles Output_File.Click
        Dim Pat As String = ""
        Dim Retour As Integer

        Chx_FichInit(Fich_Opt)
        Fich3 = Mid(Fich1, 1, InStrRev(Fich1, ".") - 1) & "-SpAl"
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.FileName = Fich3
        Fich_Opt.RequireExt = "vcf"
        Fich_Opt.DialogTitle = "Choose VCF file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True
        Chx_Fichier(Fich_Opt, Retour)
        If Retour Then
            Exit Sub
        Else
            Fich3 = Fich_Opt.FileName
            NOMFICHIER(Fich3, Repert3, Fich3, Pat)
            ' Only the bare names are compared, so an output file with the input's name is refused
            ' whatever its folder.
            If Fich3 = Fich1 Then
                Title = "File name error !"
                Msg = "Selected file name is the same as VCF input file !" & vbCrLf
                Msg = Msg & "Please give a different file name..." & vbCrLf
                Msg = Msg & Err.Description & vbCrLf
                DgDef = MsgBoxStyle.Critical + MsgBoxStyle.OkOnly
                Response = MsgBox(Msg, DgDef, Title)
                Exit Sub
            End If

        End If

        File_SNP.Text = Fich3
        Run_Procs.Enabled = True

    End Sub

    '---------------------------------------------------
    '    Initialisation du module lors de l'affichage
    '---------------------------------------------------
    Private Sub SNP_SpecAll_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        ' Open file selection
        If Init Then
            Init = False
            Input_File_Click(Input_File, New System.EventArgs)
        End If

    End Sub
    '-----------------------------------------------------
    Private Sub SNP_SpecAll_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The form font is scaled by the shared FTP factor and made bold, and the form is placed
        ' at the top-left corner.
        Font = New System.Drawing.Font(Me.Font.Name, Me.Font.Size * FTP, _
                                        FontStyle.Bold)
        Top = 0
        Left = 0

        Init = True
        N_Sel = 0
        Cur_Sel = 0
    End Sub

    '-----------------------------------------------------
    '   Selection des individus
    '-----------------------------------------------------
    Private Sub Select_Ind_Click(sender As System.Object, e As System.EventArgs) Handles Select_Ind.Click
        ' Annul is set before the selection form opens; Retour_Select_Ind rebuilds the groups only
        ' once it is cleared.
        Annul = True
        SelectionI.Show()

    End Sub

End Class
