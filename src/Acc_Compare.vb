Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math
Friend Class Acc_Compare
    Dim Fich1 As String
    Dim Fich2 As String
    Dim Fich3 As String
    Dim NFich As String
    Dim Repert1 As String
    Dim Repert2 As String
    Dim Repert3 As String
    Dim Di As Boolean
    Dim Cur_Chr As Integer
    Dim NChr As Integer
    Dim NbChr As Integer
    Dim FichLog As String
    Dim Num_Fich As Integer
    Dim Init As Boolean = True
    Dim Suite As Boolean
    Dim Index_Ident As Short
    Dim SelectionI As New Choix_Individus

    Dim N_Cp As Short
    Dim Retour As Short
    Dim Cur_Cp As Integer
    Dim List_C(,) As Integer
    Dim R As System.Windows.Forms.DataGridViewRow
    Dim T_Cp_Sel() As Boolean
    Dim NInd_Sel As Integer
    Dim NIind_Name() As String
    Dim IdInv() As Integer
    Dim Ni_M As Long
    Dim UNb1 As Integer
    Dim Modif As Boolean

    Public Sub Retour_Select_Ind()


        ' gestion du retour lorsqu'il y a annulation
        If Annul Then
            ' A first index of 0 marks a pair that was just added and never filled, so cancelling
            ' drops its row. A pair being edited keeps its old samples.
            If List_C(1, Cur_Cp) = 0 Then
                N_Cp -= 1
                DataGrid_1.Rows.Remove(DataGrid_1.Rows(Cur_Cp - 1))
            End If
        Else    ' gestion du retour positif

            Dim I, J As Integer
            ' mise a jour de la paire courante dans le tableau List_C() avec les
            ' deux génotypes sélectionnés (T_I_Acc.Ind2(I) = 1 alors sélectionné)

            J = 1
            ' Flags are read in column order, so Acc #1 is always the lower-numbered sample.
            ' Exactly two flags are expected, because List_C's first dimension holds only indices
            ' 1 and 2.
            For I = 1 To UNb
                If T_I_Acc.Ind2(I) = 1 Then
                    List_C(J, Cur_Cp) = I
                    J += 1
                End If
            Next I

            With DataGrid_1
                .Rows(Cur_Cp - 1).Cells(0).Value = Cur_Cp
                .Rows(Cur_Cp - 1).Cells(1).Value = T_I_Acc.Ind0(List_C(1, Cur_Cp))
                .Rows(Cur_Cp - 1).Cells(2).Value = T_I_Acc.Ind1(List_C(1, Cur_Cp))
                .Rows(Cur_Cp - 1).Cells(3).Value = T_I_Acc.Ind0(List_C(2, Cur_Cp))
                .Rows(Cur_Cp - 1).Cells(4).Value = T_I_Acc.Ind1(List_C(2, Cur_Cp))
            End With

        End If
        If DataGrid_1.RowCount > 0 Then GB_Run.Enabled = True Else GB_Run.Enabled = False

    End Sub
    Private Sub Cs_Param()


        ' Contrôle OK = sélection de deux génotypes
        ' Memorise la sélection des génotypes déja réalisé
        ' Retour à la procedure Retour_Select_Ind

        For I As Integer = 1 To UNb
            ' Ind2 has a slot 0, which is flagged for a new pair whose List_C entries are still 0.
            T_I_Acc.Ind2(I) = 0
        Next I
        ' Retour_Select_Ind treats the return as cancelled unless Annul is cleared before it runs.
        Annul = True
        T_I_Acc.Ind2(List_C(1, Cur_Cp)) = 1
        T_I_Acc.Ind2(List_C(2, Cur_Cp)) = 1
        T_Appelant = "Acc_Compare"
        SelectionI.Show()

    End Sub
    Private Sub Cs_Ajout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cs_Ajout.Click


        N_Cp += 1
        Cur_Cp = N_Cp
        ' ReDim Preserve can resize only the last dimension, so pairs are stored along it and
        ' index 0 is unused.
        ReDim Preserve List_C(2, N_Cp)

        With DataGrid_1
            If .RowCount = 0 Then
                .Rows.Add()
                Dim I As Single = 0
                .Rows(I).Cells(0).Value = Cur_Cp
                .Rows(I).Cells(1).Value = "N.D."
                .Rows(I).Cells(2).Value = "#"
                .Rows(I).Cells(3).Value = "N.D."
                .Rows(I).Cells(4).Value = "N.D."
            Else
                ' New rows are cloned from row 0 to keep its layout. Clone does not carry cell
                ' values, so every cell is set.
                R = .Rows(0).Clone
                R.Cells(0).Value = Cur_Cp
                R.Cells(1).Value = "N.D."
                R.Cells(2).Value = "#"
                R.Cells(3).Value = "N.D."
                R.Cells(4).Value = "N.D."
                .Rows.Add(R)
            End If
        End With

        Cs_Param()

    End Sub
    Private Sub Cs_Suppr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cs_Suppr.Click


        ' Efface les données de sélection réalisées jusqu'a présent pour la paire de génotype
        ' Re-dimensionne les tableaux de stockage des génotypes par paire et de sélection
        ' Ajuste le tableau de saisie de base pour tenir compte de la suppression de la ligne

        Cur_Cp = CInt(DataGrid_1.Rows(DataGrid_1.CurrentRow.Index).Cells(0).Value)

        ' Cur_Cp is the pair number taken from cell 0, not the row position.
        If N_Cp = Cur_Cp Then
            N_Cp -= 1
            ReDim Preserve List_C(2, N_Cp)
        Else
            For I As Integer = Cur_Cp To N_Cp - 1
                List_C(1, I) = List_C(1, I + 1)
                List_C(2, I) = List_C(2, I + 1)
                DataGrid_1.Rows(I).Cells(0).Value = I
            Next I
            N_Cp -= 1
            ReDim Preserve List_C(2, N_Cp)
        End If

        ' Removal comes after renumbering, so CurrentRow still points at the deleted pair.
        DataGrid_1.Rows.Remove(DataGrid_1.Rows(DataGrid_1.CurrentRow.Index))
        If DataGrid_1.RowCount = 0 Then
            Cs_Edit.Enabled = False
            Cs_Suppr.Enabled = False
            GB_Run.Enabled = False
        End If
        If N_Cp = 0 Then GB_Run.Enabled = False

    End Sub
    Private Sub Cs_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cs_Edit.Click

        Cs_Param()

    End Sub
    Private Sub Run_Procs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_Procs.Click

        If N_Cp = 0 Then Exit Sub

        Dim Pres(), Mis() As Byte
        Dim NbGt_MX As Byte                 ' Nb maxi genotypes possibles
        Dim Miss As Byte
        Dim Ident As Byte
        Dim TB_new() As String
        Dim Titre As String
        Dim TX() As String
        Dim A1, A2 As String
        Dim T1G(), T2G(), TG() As String
        Dim NGT1, NGT2 As String
        Dim G1(), G2() As String
        Dim P, I As Integer
        Dim FlagIna As Boolean
        Dim GT, CurChr, N_Chrom, Pos As Short
        Dim NbGT As Integer
        Dim CGT As Integer
        Dim J As Integer
        Dim NbGT1, NbGT2 As Byte

        Dim T1 As DateTime = VB.TimeOfDay
        ' Curseur en attente
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True

        Titre = "## " & VB.DateString & " - " & VB.TimeString & vbCrLf
        Titre &= "## Comparison of accessions pairs on file:" & Fich1 & vbCrLf
        Titre &= "## saved in file: " & Fich3 & vbCrLf

        ' Création du tableau des comptages
        Dim CA(N_Cp) As Comp_Acc

        ' Mise en mémoire des numeros d'accession avec leur nom
        For Cur_Cp = 1 To N_Cp
            ' CA(0) is unused because pair numbers start at 1.
            With CA(Cur_Cp)
                .N1 = List_C(1, Cur_Cp)
                .N2 = List_C(2, Cur_Cp)
                .NM1 = T_I_Acc.Ind0(.N1)
                .NM2 = T_I_Acc.Ind0(.N2)
                Titre &= "## Pair #" & Cur_Cp & " = " & .NM1 & "(" & .N1 & ") vs " & .NM2 & " (" & .N2 & ")" & vbCrLf
            End With
            Titre &= vbCrLf
        Next Cur_Cp

        Dim NL, NLV As Long
        NL = 0
        NLV = 0
        Dim Chrom, Pos_Chrom As String
        Chrom = ""
        CurChr = 0
        N_Chrom = -1
        Dim Chr() As String

        Dim NFich3 As Integer = FreeFile()
        FileOpen(NFich3, Repert3 & "\" & Fich3, OpenMode.Output)
        PrintLine(NFich3, Titre)

        Dim NFich1 As Integer = FreeFile()
        FileOpen(NFich1, Repert1 & "\" & Fich1, OpenMode.Input)

        ' Mise a la main sur la ligne "#CHROM ... "
        Do While Not EOF(NFich1)
            Titre = LineInput(NFich1)
            ' All lines up to and including the #CHROM header are consumed. Without that header,
            ' the main loop reads nothing.
            If VB.Left(Titre, 6) = "#CHROM" Then Exit Do
        Loop

        Do While Not EOF(NFich1)

            Titre = LineInput(NFich1)
            ' NL counts every data record, including skipped ones; NLV counts only the records
            ' that were compared.
            NL += 1
            ' FlagIna is set for each record: True only with the CHR prefix. Under Option Compare
            ' Text these tests ignore case.
            FlagIna = (UCase(VB.Left(Titre, 3)) = "CHR")

            If UCase(VB.Left(Titre, 6)) = "CHLORO" Then FlagIna = False : GoTo Fin_Boucle
            If UCase(VB.Left(Titre, 4)) = "MITO" Then FlagIna = False : GoTo Fin_Boucle
            ' CHRUN_RANDOM also starts with CHR, so this test must stay after the CHR test to
            ' exclude it.
            If UCase(VB.Left(Titre, 12)) = "CHRUN_RANDOM" Then FlagIna = False : GoTo Fin_Boucle

            TX = Split(Titre, vbTab)
            TB_new = Split(TX(8), ":")
            ' Finds where GT sits in FORMAT. For example, "GT:AD:DP" gives 0, and a sample
            ' "0/1:5,3:8" then yields "0/1". GT stays -1 when it is not found, and the record is
            ' excluded.
            GT = -1


            If UBound(TB_new) = 0 Then
                If TB_new(0) = "GT" Then GT = 0
            Else
                For I = 0 To UBound(TB_new)
                    If TB_new(I) = "GT" Then
                        GT = CShort(I)
                        Exit For
                    End If
                Next I
            End If

            If GT = -1 Then FlagIna = False

            Pos_Chrom = TX(3)


            G1 = Split(TX(4), ",")
            ' NbGt_MX is the number of ALT alleles, so allele codes run from 0 to NbGt_MX. For
            ' example, ALT "T,G" gives 2, and Pres and Mis each get three slots.
            NbGt_MX = CByte(UBound(G1) + 1)


            If FlagIna Then


                If Chrom <> TX(0) Then
                    ' Nouveau ensemble de position 0
                    CurChr += 1
                    N_Chrom = CShort(CurChr - 1)
                    Chrom = TX(0)
                End If

                NLV += 1

                ReDim TG(UNb)
                For I = 1 To UNb
                    G2 = Split(TX(I + 8), ":")
                    TG(I) = G2(GT)
                Next I

                For Cur_Cp = 1 To N_Cp

                    FlagIna = True

                    A1 = TG(CA(Cur_Cp).N1)
                    A2 = TG(CA(Cur_Cp).N2)

                    ' Only the first character marks a missing call, so "." and "./." count as
                    ' missing, and so does "./1".
                    If VB.Left(A1, 1) = "." And VB.Left(A2, 1) = "." Then
                        CA(Cur_Cp).A1A2 += 1
                        GoTo Suite


                    ElseIf VB.Left(A1, 1) = "." And VB.Left(A2, 1) <> "." Then
                        CA(Cur_Cp).A1P2 += 1
                        GoTo Suite


                    ElseIf VB.Left(A1, 1) <> "." And VB.Left(A2, 1) = "." Then
                        CA(Cur_Cp).P1A2 += 1
                        GoTo Suite
                    End If

                    ' This is a plain text match, so "0/1" and "1/0" are not equal here and go on
                    ' to the allele analysis.
                    If A1 = A2 Then
                        CA(Cur_Cp).P1P2I += 1
                        GoTo Suite
                    Else
                        ' Ici gestion des cas présent & différents les deux
                        ' Determiner pour chacun
                        ' - le nombre de génotype possibles
                        ' - si cet allèle lui est propre
                        G1 = Split(A1, "/")
                        ' Calls must be "/"-separated allele numbers from 0 to NbGt_MX. Any other
                        ' form fails at CByte or indexes past Pres.
                        NbGT1 = CByte(UBound(G1) + 1)
                        ' New Byte(n) gives n+1 slots, one per allele code from 0 to NbGt_MX.
                        Pres = New Byte(NbGt_MX) {}
                        For NbGT = 0 To NbGT1 - 1
                            Pres(CByte(G1(NbGT))) += 1S
                        Next NbGT

                        G2 = Split(A2, "/")
                        NbGT2 = CByte(UBound(G2) + 1)
                        Mis = New Byte(NbGt_MX) {}
                        For NbGT = 0 To NbGT2 - 1
                            Mis(CByte(G2(NbGT))) += 1S
                        Next NbGT

                        ' Analyse de la ploidie
                        If NbGT1 <> NbGT2 Then CA(Cur_Cp).Pl1Pl2D += 1

                        ' Recherche d'un génotype présent avec le meme code les deux
                        ' pour positionner l'indicateur de différence (différent = présent les deux
                        ' sauf un, identique (présent les deux avec une fréquence
                        '  autre que 0 ou 255 (FF, FD et CC) et même génotype)
                        Ident = 0
                        For J = 0 To NbGt_MX
                            If Pres(J) > 0 And Mis(J) > 0 Then Ident += 1
                        Next J

                        If Ident = 0 Then
                            CA(Cur_Cp).P1P2D += 1
                            GoTo Suite
                        End If

                        CA(Cur_Cp).P1P2IP += 1

                    End If
Suite:
                Next Cur_Cp

            End If

            ' This is true when NL is a multiple of 10000. CHLORO and MITO records jump to
            ' Fin_Boucle and miss this update.
            If NL = Int(NL / 10000) * 10000 Then
                ' POS must fit in an Integer for CInt.
                Count.Text = TX(0) & " / " & Format(CInt(TX(1)), "N0") & vbCrLf
                Count.Text &= Format(NLV, "N0") & " / " & Format(NL, "N0")
                Count.Refresh()
                Me.Refresh()
            End If

Fin_Boucle:
        Loop


        FileClose(NFich1)

        ' Ecriture du fichier de résultats
        Titre = "Acc1" & vbTab & "(#1)" & vbTab & "Acc2" & vbTab & "(#2)" & vbTab & "Mis/Mis" & vbTab & "Mis/Pres" & vbTab & "Pres/Mis" & vbTab & "Identical" & vbTab
        Titre &= "Partially Identical" & vbTab & "Different" & vbTab & "Dif.Ploidy"
        PrintLine(NFich3, Titre)

        For Cur_Cp = 1 To N_Cp
            With CA(Cur_Cp)
                Titre = .NM1 & vbTab & .N1 & vbTab & .NM2 & vbTab & .N2 & vbTab
                Titre &= .A1A2 & vbTab
                Titre &= .A1P2 & vbTab
                Titre &= .P1A2 & vbTab
                Titre &= .P1P2I & vbTab
                Titre &= .P1P2IP & vbTab
                Titre &= .P1P2D & vbTab
                Titre &= .Pl1Pl2D
                PrintLine(NFich3, Titre)
            End With
        Next Cur_Cp

        FileClose(NFich3)

        ' Curseur revient au point de départ
        Dim T2 As DateTime = VB.TimeOfDay
        Me.Cursor = Cursors.Default
        Title = "Completed accessions pairs comparison !"
        Msg = "Results writen in TXT file " & Fich3 & vbCrLf
        Msg &= Format(NLV, "#,#") & " records scaned / " & Format(NL, "#,#") & vbCrLf
        ' Elapsed time is formatted as a time of day, so a run of 24 hours or more wraps.
        Msg &= " in time of: " & Format(DateTime.FromOADate(T2.ToOADate() - T1.ToOADate()), "HH:mm:ss")
        DgDef = vbInformation
        Response = MsgBox(Msg, DgDef, Title)

        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False

    End Sub
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File.Click
        ' Sélection du fichier d'événements SNP-TELLAVEL à convertir par sélection des
        ' génotypes et lecture des identificateurs des individus

        Dim NomFich As String = ""
        Run_Procs.Enabled = False
        File_VCF.Text = "No selected file..."
        File_SNP.Text = "No selected file..."

        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"


        ' Choix du fichier à importer
        Dim Err As Integer
        Chx_Fichier(Fich_Opt, Err)
        If Err Then Exit Sub
        Fich1 = Fich_Opt.FileName

        NOMFICHIER(Fich1, Repert1, Fich1, NomFich)

        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)

        Err = 1
        ' Lecture entete et vérification version du format VCF
        Dim L As String
        Dim LX() As String
        Dim UC, J As Long
        If EOF(1) Then L = "" Else L = LineInput(1)
        Dim I As Integer
        ' Only a file whose first line starts with this header is read. Err stays 1 when no #CHROM
        ' line follows, and nothing is loaded.
        If VB.Left(L, 17) = "##fileformat=VCFv" Then
            Do Until EOF(1)
                L = LineInput(1)
                If VB.Left(L, 6) = "#CHROM" Then
                    LX = Split(L, vbTab)
                    UC = UBound(LX) + 1
                    ' Nine fixed VCF columns come before the samples, so a header of 12 columns
                    ' gives 3 samples.
                    UNb = UC - 9
                    ReDim UName(UNb)
                    ReDim NIind_Name(UNb)
                    For J = 1 To UNb
                        UName(J) = LX(J + 8)
                        NIind_Name(J) = UName(J)
                    Next J
                    Err = 0
                    Exit Do
                End If
            Loop
        Else
            Err = 1
        End If
        FileClose(1)
        If Err Then Exit Sub

        ' Ouvre feuille de selection des individus pour ce fichier (valide les séquences non communes
        SelectionI.Dispose()
        SelectionI = Nothing
        SelectionI = New Choix_Individus

        SelectionI.MdiParent = TELLAVEL_Main

        ' Init des génotypes sélectionnés
        NInd_Sel = UNb

        ' These arrays are sized UNb with slot 0 spare, and samples use indices 1 to UNb.
        ReDim T_I_Acc.Indiv(UNb)
        ReDim T_I_Acc.Ind0(UNb)
        ReDim T_I_Acc.Ind1(UNb)
        ReDim T_I_Acc.Ind2(UNb)

        T_I_Acc.Ni = UNb
        T_I_Acc.Nti = UNb
        For I = 1 To UNb
            T_I_Acc.Ind0(I) = UName(I)
            T_I_Acc.Ind1(I) = I
            T_I_Acc.Ind2(I) = 0
            T_I_Acc.Indiv(I) = I
        Next I

        ' Affichage des informations sur le fichier SNP-TELLAVEL

        Repert2 = Repert1
        File_VCF.Text = Fich1
        Fich2 = "Stats-Window-" & Mid(Fich1, 1, InStr(Fich1, ".") - 1)

        Repert3 = Repert1
        ' The default name stops at the first dot, whereas Output_File cuts at the last dot.
        Fich3 = Mid(Fich1, 1, InStr(Fich1, ".") - 1) & "-GT"
        Sel_ACC.Enabled = True

        ' The pairs of the previous file are dropped with their rows.
        ReDim List_C(2, 0)
        N_Cp = 0
        DataGrid_1.Rows.Clear()
        Cs_Edit.Enabled = False
        Cs_Suppr.Enabled = False
        GB_Run.Enabled = False

    End Sub
    Private Sub Output_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Output_File.Click

        Dim NomFich As String = ""

        Chx_FichInit(Fich_Opt)
        Fich3 = Mid(Fich1, 1, InStrRev(Fich1, ".") - 1) & "-AccPairs"
        Fich_Opt.Filters = "Result txt file (.txt)|*.txt"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.FileName = Fich3
        Fich_Opt.RequireExt = "txt"
        Fich_Opt.DialogTitle = "Choose result text file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True

        ' Choix du fichier améliore existant

        Dim Err As Integer
        Chx_Fichier(Fich_Opt, Err)
        If Err Then Exit Sub
        Fich3 = Fich_Opt.FileName
        NOMFICHIER(Fich3, Repert3, Fich3, NomFich)
        File_SNP.Text = Fich3
        ' Run is enabled only once an output file has been chosen.
        Run_Procs.Enabled = True

    End Sub
    Private Sub Acc_Compare_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Init makes the input file dialog open automatically only on the first display.
        If Init Then
            Init = False
            Input_File_Click(Input_File, New System.EventArgs())
        End If

    End Sub
    Private Sub Acc_Compare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Font = New Drawing.Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
        Me.Top = 0
        Me.Left = 0
        Init = True
        ' This gives ReDim Preserve in Cs_Ajout an existing array to extend.
        ReDim List_C(2, 0)

    End Sub
    Structure Comp_Acc
        ' t structure to compare the different genotypes
        ' Present on same position = Same genotypes = Identical (same allele)
        ' Present on same position = Partially Identical (alleles partialy in both accs)
        ' Present on same position = Different Genotype (accs with no alleles on common)
        ' Present on same positon, different ploidy between the two accs
        Dim N1, N2 As Integer
        Dim NM1, NM2 As String
        ''' <summary>
        ''' For each pair, every compared record adds exactly one to one of A1A2 to P1P2D, so these
        ''' six always sum to NLV.
        ''' </summary>
        Dim A1A2 As Long       ' Both alleles missing
        Dim A1P2 As Long       ' Acc1 Mis   Acc2 Pres
        Dim P1A2 As Long       ' Acc1 Pres  Acc2 Mis
        Dim P1P2I As Long      ' Both Acc1 & Acc2 present with same genotype = Identical
        Dim P1P2IP As Long     ' Both Acc1 & Acc2 present with at least one allele in common = Identical Partialy
        Dim P1P2D As Long      ' Both Acc1 & Acc2 present But no genotype in common = Different 
        ''' <summary>
        ''' Counted on top of the Partially Identical or Different outcome, never instead of it. For
        ''' example, "0/1" against "1" adds one here and one to P1P2IP.
        ''' </summary>
        Dim Pl1Pl2D As Long    ' Ploidy Differnce for ACC1 & Acc2
    End Structure

    Private Sub DataGrid_1_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
Handles DataGrid_1.RowEnter

        ' Grid rows are 0-based, while pair numbers are 1-based.
        Cur_Cp = e.RowIndex + 1
        If Cur_Cp > 0 Then
            Cs_Edit.Enabled = True
            Cs_Suppr.Enabled = True
        Else
            Cs_Edit.Enabled = False
            Cs_Suppr.Enabled = False
        End If

    End Sub

End Class
