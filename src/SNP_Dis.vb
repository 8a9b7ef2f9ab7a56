' Computes pairwise genetic dissimilarities between accessions from a VCF genotype file and writes
' them as .dis files, each with a companion file of effective counts. The form follows a fixed
' sequence: choose the VCF (its #CHROM header sets UNb and UName), a ploidy configuration file
' that Read_PLC parses into Pl_Cf and into the shared selection T_I_Sin, an identifiers file that
' is loaded or built into IFI, and the output name. The selection handlers disable the later
' controls and enable the next ones only when their own step succeeds. Run_Procs_Click then
' streams the VCF records and keeps biallelic sites that have a GT field. For every pair of
' accessions flagged 1 in Ind2, it accumulates an allele-count distance and the number of sites
' where both accessions were called.
Option Compare Text

Imports Microsoft.VisualBasic.FileSystem

Partial Friend Class SNP_Dis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fich1 to Fich4 hold the chosen VCF, ploidy configuration, output .dis and identifiers file
    ''' names; NOMFICHIER splits their folders into Repert1 to Repert4.
    ''' </summary>
    Dim Fich1 As String, Fich2 As String, Fich3 As String, Fich4 As String
    Dim NFich As String
    Dim Repert1 As String, Repert2 As String
    Dim Repert3 As String, Repert4 As String
    Dim Di As Boolean
    Dim Cur_Chr As Integer, NChr As Integer, NbChr As Integer
    Dim FichLog As String, Num_Fich As Integer
    ''' <summary>
    ''' Init stays True until the first Shown event or a successful Read_PLC clears it, so the VCF
    ''' chooser opens automatically only once.
    ''' </summary>
    Dim Init As Boolean = True
    Dim Suite As Boolean
    Dim Index_Ident As Short
    ''' <summary>
    ''' SelectionI is disposed and recreated each time a VCF is loaded, so the selection form starts
    ''' from the new accession list.
    ''' </summary>
    Dim SelectionI As New Choix_Individus
    ''' <summary>
    ''' T_I_Sin_L is the form's own copy of the selection, kept in step with Déclarations.T_I_Sin
    ''' through Copy_Sel_I after each VCF load, ploidy file read and selection.
    ''' </summary>
    Dim T_I_Sin_L As Déclarations.T_SIndividus = Nothing
    ''' <summary>
    ''' NInd_Sel is the number of selected accessions; Run_Procs_Click uses it to size the pair
    ''' arrays, Nb4 = NInd_Sel*(NInd_Sel-1)/2.
    ''' </summary>
    Dim NInd_Sel As Integer
    Dim NIind_Name() As String

    ''' <summary>
    ''' IdInv maps the order of Acc lines within the current CHR block (1, 2, ...) to that
    ''' accession's column index in the VCF, found by matching its name in UName.
    ''' </summary>
    Dim IdInv() As Integer
    Dim Ni_M As Long, UNb1 As Integer
    ''' <summary>
    ''' Pl_Chr describes one CHR block: name N, bounds PD and PF, per-accession settings Ac indexed
    ''' by VCF accession index, and Md, the positions where some accession's ploidy changes, filled
    ''' from index 1.
    ''' </summary>
    Public Structure Pl_Chr
        Dim N As String
        Dim PD As Long
        Dim PF As Long
        Dim Ac() As Pl_Acc
        Dim Md() As Mods
    End Structure
    ''' <summary>
    ''' Mods groups, for one position Pos, the accession/ploidy pairs declared there; Pls(0) is a
    ''' placeholder and real entries start at 1.
    ''' </summary>
    Public Structure Mods
        Dim Pos As Long
        Dim Pls() As Acc_Mod
    End Structure
    ''' <summary>
    ''' Pl_Acc holds an accession's name NA, its ploidy Pl and its own list Md of position/ploidy
    ''' changes, filled from index 0.
    ''' </summary>
    Public Structure Pl_Acc
        Dim NA As String
        Dim Pl As Byte
        Dim Md() As Pl_Mod
    End Structure
    Public Structure Pl_Mod
        Dim PD As Long
        Dim Pl As Byte
    End Structure
    ''' <summary>
    ''' N is the accession's VCF column index, not its order in the configuration file.
    ''' </summary>
    Public Structure Acc_Mod
        Dim N As Integer
        Dim Pl As Byte
    End Structure
    ''' <summary>
    ''' Pl_Cf holds one Pl_Chr per CHR block at indices 1 to NbChr; IFI is the identifier table
    ''' whose row 0 labels the output rows.
    ''' </summary>
    Public IFI As Déclarations.Ifiant = Nothing, Pl_Cf() As Pl_Chr

    ''' <summary>
    ''' Handles the outcome of an accession selection. While Annul is still True, the result is
    ''' treated as a cancel, and Copy_Sel_I is called with the shared and local tables in the
    ''' opposite order to the accept branch. Otherwise the accessions flagged 1 are counted and
    ''' shown as selected/total.
    ''' </summary>
    Public Sub Retour_Select_Ind()
        Dim Ni As Integer, K As Short

        If Déclarations.Annul Then
            Procedures_Générales.Copy_Sel_I(Déclarations.T_I_Sin, T_I_Sin_L)
        Else
            ' Only flag 1 counts; accessions flagged 2 (excluded by the ploidy file) or 0 are left
            ' out.
            NInd_Sel = 0
            For K = 1 To UNb
                If Déclarations.T_I_Sin.Ind2(K) = 1 Then
                    NInd_Sel += 1
                End If
            Next K
            Procedures_Générales.Copy_Sel_I(T_I_Sin_L, Déclarations.T_I_Sin)

            Ind_Sel.Text = NInd_Sel & "/" & UNb
        End If

    End Sub

    ''' <summary>
    ''' CT gathers the ploidy file's ## header lines and is prepended to every output file comment;
    ''' NF is Read_PLC's file number; Exc_Acc lists excluded accession names from index 1.
    ''' </summary>
    Dim CT As String, NF As Integer, Exc_Acc() As String

    ''' <summary>
    ''' Parses the ploidy configuration file in two phases: first the ## header, which is copied
    ''' into CT and read for the accession counts and exclusion list, then the CHR and Acc records
    ''' that build Pl_Cf. Retour comes back as 0 on success, 1 on any format or conversion error
    ''' caught by On Error GoTo L1, and 2 when the file declares more accessions than the VCF has.
    ''' On success it rewrites the Ind2 flags of the shared selection and refreshes the count label;
    ''' otherwise it shows an error box.
    ''' </summary>
    Private Sub Read_PLC(ByRef Retour As Integer)
        Dim NomFich As String, I As Integer, V() As String, Li As Integer, Ind As Integer, Mk As Long
        Dim Nouv As Boolean = True, Nr As Integer, Nm As Integer

        NF = FreeFile()
        FileOpen(NF, Repert2 & "\" & Fich2, OpenMode.Input)
        ReDim Exc_Acc(0)
        ' Retour starts at 1 so that any run-time error jumping to L1 is reported as a format
        ' error.
        Retour = 1

        Di = True
        CT = ""
        On Error GoTo L1
        Dim Ligne As String
        Ligne = LineInput(NF)
        ' The header is parsed only when the first line starts with ##; otherwise that first line
        ' is dropped and body parsing starts at the second line.
        If (Strings.Left(Ligne, 2) = "##") Then
            CT = Ligne & vbCrLf
            While Not EOF(NF)
                Ligne = LineInput(NF)
                If Strings.Left(Ligne, 17) = "## - Accessions:" Then
                    CT = CT & Ligne & vbCrLf
                    Ligne = LineInput(NF)
                    CT = CT & Ligne & vbCrLf
                    If InStr(Ligne, "All accessions kept on:", CompareMethod.Text) <> 0 Then
                        V = Split(Ligne, Chr(9), , CompareMethod.Text)
                        NInd_Sel = CInt(V(2))
                    Else
                        ' The count line is made tab-separated so V(1) and V(2) are the kept and
                        ' total counts; e.g. "##<tab>10 accessions kept on 12" becomes
                        ' "##<tab>10<tab>12", giving NInd_Sel 10 and UNb1 12.
                        Ligne = Replace(Ligne, " accessions kept on ", Chr(9), , , CompareMethod.Text)
                        V = Split(Ligne, Chr(9), , CompareMethod.Text)
                        NInd_Sel = CInt(V(1))
                        UNb1 = CInt(V(2))
                        ' A total larger than the VCF's accession count sets Retour 2 and jumps
                        ' straight to the error message, skipping the rest of the file.
                        If UNb1 > UNb Then
                            Retour = 2
                            GoTo L1
                        End If
                        ' The second line after the count line holds the excluded accession names,
                        ' tab-separated after a leading field; they are copied into Exc_Acc from
                        ' index 1.
                        Ligne = LineInput(NF)
                        CT = CT & Ligne & vbCrLf
                        Ligne = LineInput(NF)
                        CT = CT & Ligne & vbCrLf
                        V = Split(Ligne, Chr(9), , CompareMethod.Text)
                        ReDim Exc_Acc(UBound(V))
                        For Ind = 1 To UBound(V)
                            Exc_Acc(Ind) = V(Ind)
                        Next Ind
                    End If
                ElseIf Ligne = "## Ploidy configuration description:" Then
                    ' The description line ends the header; the body records follow it.
                    Exit While
                Else
                    CT = CT & Ligne & vbCrLf
                End If

            End While
        End If
        ' NInd_Sel is reset here and again at each CHR record, so after the loop it holds the
        ' number of Acc lines in the last block.
        NbChr = 0
        NInd_Sel = 0
        ReDim Pl_Cf(NbChr)
        ReDim IdInv(0 To UNb)
        While Not EOF(NF)
            Ligne = LineInput(NF)
            V = Split(Ligne, Chr(9), , CompareMethod.Text)
            ' A CHR record starts a new block, with the name in field 2 and start and end in
            ' fields 3 and 4. Each block re-dimensions Ac over all VCF accessions and starts an
            ' empty Md list.
            If V(0) = "CHR" Then
                NbChr += 1 : ReDim Preserve Pl_Cf(0 To NbChr)
                With Pl_Cf(NbChr)
                    .N = V(2)
                    .PD = V(3) : .PF = V(4)
                    NInd_Sel = 0 : Nr = 0
                    ReDim .Ac(0 To UNb)
                    ReDim .Md(0 To Nr)
                End With
            ElseIf V(0) = "Acc" Then
                NInd_Sel += 1
                With Pl_Cf(NbChr)
                    For Ind = 1 To UNb
                        If UName(Ind) = V(2) Then
                            IdInv(NInd_Sel) = Ind
                            Exit For
                        End If
                    Next Ind
                    With .Ac(IdInv(NInd_Sel))
                        .NA = V(2)
                        .Pl = V(3)
                        ' After the name and ploidy in fields 2 and 3, the fields come in
                        ' position/ploidy pairs; e.g. UBound 7 gives (7-3)/2 = 2 pairs, read from
                        ' fields 4-5 and 6-7 into Md(0) and Md(1).
                        Mk = (UBound(V) - 3) / 2
                        If Mk > 0 Then
                            ReDim .Md(0 To Mk - 1)
                            For Li = 4 To UBound(V) Step 2
                                Mk = (Li - 4) / 2
                                .Md(Mk).PD = CLng(V(Li))
                                .Md(Mk).Pl = CByte(V(Li + 1))
                                ' Looks for a block-level entry at the same position. When none is
                                ' found, Nm ends at Nr+1 (1 when the list is empty), so a new
                                ' entry is appended, and after Nr += 1 Nm already points at it.
                                For Nm = 1 To Nr
                                    If Pl_Cf(NbChr).Md(Nm).Pos = .Md(Mk).PD Then Exit For
                                Next Nm
                                If Nm > Nr Or Nm = 0 Then
                                    Nr += 1
                                    ReDim Preserve Pl_Cf(NbChr).Md(0 To Nr)
                                    ' Each new position starts with Pls(0 To 0), so its first
                                    ' accession lands in Pls(1).
                                    ReDim Preserve Pl_Cf(NbChr).Md(Nr).Pls(0 To 0)
                                    Pl_Cf(NbChr).Md(Nr).Pos = .Md(Mk).PD
                                    If Nm = 0 Then Nm = Nr
                                End If
                                ' Appends this accession's VCF index and ploidy to the position's
                                ' list, growing it by one slot.
                                Ind = UBound(Pl_Cf(NbChr).Md(Nm).Pls) + 1
                                ReDim Preserve Pl_Cf(NbChr).Md(Nm).Pls(0 To Ind)
                                Pl_Cf(NbChr).Md(Nm).Pls(Ind).N = IdInv(NInd_Sel)
                                Pl_Cf(NbChr).Md(Nm).Pls(Ind).Pl = .Md(Mk).Pl

                            Next Li
                        End If
                    End With
                End With
            End If
        End While
        Retour = 0
' L1 is reached on normal completion, through On Error, and through the Retour 2 jump; the file is
' closed in every case.
L1:
        FileClose(NF)
        If Retour = 0 Then

            ' Accessions named in the first CHR block are flagged 1 (selected) in the shared
            ' selection; names absent from that block keep their previous flag.
            For Li = 1 To UNb
                For I = 1 To UNb
                    If UName(Li) = Pl_Cf(1).Ac(I).NA Then
                        Déclarations.T_I_Sin.Ind2(Li) = 1
                        Exit For
                    End If
                Next I
            Next Li
            ' Excluded names are then flagged 2, overriding any 1 set just above.
            If Not IsNothing(Exc_Acc) Then
                For I = 1 To UBound(Exc_Acc)
                    For Li = 1 To UNb
                        If Exc_Acc(I) = UName(Li) Then
                            Déclarations.T_I_Sin.Ind2(Li) = 2
                            Exit For
                        End If
                    Next Li
                Next I
            End If

            ' Clearing Init stops the Shown handler from reopening the VCF chooser.
            Init = False
            Procedures_Générales.Copy_Sel_I(T_I_Sin_L, Déclarations.T_I_Sin)
            Ind_Sel.Text = NInd_Sel & "/" & UNb
        Else
            If Retour = 1 Then
                Déclarations.Title = "File error !"
                Déclarations.Msg = "Selected file is not at the right format" & vbCrLf
                Déclarations.Msg = Déclarations.Msg & "Please select another file..." & vbCrLf
                Déclarations.Msg = Déclarations.Msg & Err.Description & vbCrLf
            ElseIf Retour = 2 Then
                Déclarations.Title = "File error !"
                Déclarations.Msg = "Wrong unit number in ploidy configuration file !" & vbCrLf
                Déclarations.Msg = Déclarations.Msg & "Please select another file..." & vbCrLf
                Déclarations.Msg = Déclarations.Msg & Err.Description & vbCrLf
            End If
            Déclarations.DgDef = MsgBoxStyle.Critical
            Déclarations.Response = MsgBox(Déclarations.Msg, Déclarations.DgDef, Déclarations.Title)
        End If
    End Sub

    ''' <summary>
    ''' Reads the VCF body once and builds pairwise dissimilarities among the accessions flagged 1.
    ''' DD and DComp accumulate over the whole run. With GD_CHR checked, DD1 and DComp1 accumulate
    ''' per chromosome and are written each time the chromosome name changes. GD_Partial limits the
    ''' records to one chromosome and a position window. Retour ends as 0 on success, 999 or 9999
    ''' when a pair never had a site scored on both sides (per chromosome or overall), or the
    ''' writer's return code.
    ''' </summary>
    Private Sub Run_Procs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_Procs.Click

        Dim Crit As Boolean, Chr_Sel As String = ""
        Dim Deb As DateTime, Fin As DateTime
        Dim Ch_Cd() As String, Chr_Code As String, Ch_NumP As Double
        Dim VSn() As Short, VSt() As Short, VS1() As String, VS2() As String
        Dim FA As Integer
        Dim DD As New Déclarations.Dissim, DD1 As New Déclarations.Dissim, DComp As New Déclarations.Dissim, DComp1 As New Déclarations.Dissim
        Dim Ch_Cd1() As String, nb As Byte, nb1 As Byte
        Dim Ps As Long, NL As Long, Nb_L As Long, Retour As Integer
        Dim Chr_Mars As Short, Num_Chr As Short, ACh As Short, NbPl As Byte
        Dim NA As Long, NumPart As Long, ISN As Long, End_P As Long
        Dim Nb4 As Integer, Ni_M As Integer, Nai As Long, Ni_M1 As Long, Acc As Long, Nm As Byte
        Dim Ligne As String, Ref_A As String, V1() As String, V2() As String, VS() As String
        'Récupération des dissimilarités entre Acc
        Deb = TimeOfDay
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True

        ' GD_Only and GD_CHR need no extra parameters; only GD_Partial is validated.
        If GD_Only.Checked Then
        ElseIf GD_CHR.Checked Then
        ElseIf GD_Partial.Checked Then
            Chr_Sel = UCase(Trim(S_CHR.Text)) : ISN = Start_Posit.Text : End_P = End_Posit.Text
            Crit = True
            Title = "Parameter error for Dissimilarity computing procedure !"
            Msg = "Wrong value for:" & vbCrLf
            If Chr_Sel = "" Then
                Crit = False
                Msg = Msg & vbTab & "Chromosom identification" & vbCrLf
            End If
            ' An end position of 0 is rejected, as is a start above the end.
            If ISN > End_P Or End_P = 0 Then
                Crit = False
                Msg = Msg & vbTab & "Position values" & vbCrLf
            End If
            Msg = Msg & vbCrLf & "Please enter correct parameters !"
            DgDef = vbExclamation
            If Not Crit Then
                Response = MsgBox(Msg, DgDef, Title)
                Exit Sub
            End If
        End If
        ' Nb4 is the number of unordered pairs; e.g. 5 selected accessions give 5/2*4 = 10.
        Nb4 = NInd_Sel / 2 * (NInd_Sel - 1)
        Dim Ent As String = "## " & DateString & " - " & TimeString & vbCrLf
        Ent &= "## Dissimilarity on file:" & Fich1 & vbCrLf
        Ent &= "## with configuration file: " & Fich2 & vbCrLf
        Ent &= "## saved in file: " & Fich3 & vbCrLf
        NL = 0 : NumPart = 0 : Chr_Code = "" : Num_Chr = 0 : Chr_Mars = -1
        With DD
            .Chemin = Repert3
            .Nom = Fich3
            .Typ = "DIS"
            .Ni = NInd_Sel : .Nti = UNb
            Ent = "## " & DateString & " - " & TimeString & vbCrLf
            Ent &= "## Dissimilarity on file:" & Fich1 & vbCrLf
            Ent &= "## with configuration file: " & Fich2 & vbCrLf
            Ent &= "## saved in file: " & Fich3 & vbCrLf
            .Comment = Ent & CT
            ' The arrays run from 0 to Nb4 and pair indices start at 1, so slot 0 stays unused.
            ReDim .DD1(0 To Nb4)
            ReDim .Id(0 To NInd_Sel)
            NA = 0
            ' Row identifiers come from IFI row 0 for the selected accessions in VCF column order,
            ' so the k-th identifier matches the k-th selected accession in the genotype loop
            ' below.
            For Nai = 1 To UNb
                If Déclarations.T_I_Sin.Ind2(Nai) = 1 Then
                    NA += 1
                    .Id(NA) = CInt(IFI.Ident(0, IFI.IdId(Nai)))
                End If
            Next Nai
        End With
        With DComp
            .Chemin = Repert3
            ' DComp holds the number of sites scored for each pair and is written as a "-Eff.dis"
            ' file next to the main output.
            .Nom = Strings.Left(Fich3, InStrRev(Fich3, ".", , CompareMethod.Text) - 1) & "-Eff.dis"
            .Typ = "DIS"
            .Ni = NInd_Sel : .Nti = UNb
            Ent = "## " & DateString & " - " & TimeString & vbCrLf
            Ent &= "## Effective number for dissimilarity calculation of file:" & Fich1 & vbCrLf
            Ent &= "## with configuration file: " & Fich2 & vbCrLf
            Ent &= "## saved in file: " & .Nom & vbCrLf
            .Comment = Ent & CT
            ReDim .DL1(0 To Nb4)
            ReDim .Id(0 To NInd_Sel)
            For Nai = 1 To NInd_Sel
                .Id(Nai) = DD.Id(Nai)
            Next Nai
        End With
        ' DD1 and DComp1 are sized here so accumulation works in every mode; only GD_CHR writes
        ' them.
        ReDim DD1.DD1(0 To Nb4) : ReDim DComp1.DL1(0 To Nb4)
        FA = FreeFile()
        FileOpen(FA, Repert1 & "\" & Fich1, OpenMode.Input)
        ' Skips the meta lines up to and including the #CHROM header; the data records follow.
        While Not EOF(FA)
            Ligne = LineInput(FA)
            If Strings.Left(Ligne, 2) = "##" Then
            ElseIf Strings.Left(Ligne, 6) = "#CHROM" Then
                Exit While
            End If
        End While
        Retour = 0
        While Not EOF(FA)
            Ligne = LineInput(FA)
            NL += 1
            ' Crit is set for each record: True only for a record starting with CHR. The checks
            ' below can only clear it.
            If UCase(Strings.Left(Ligne, 3)) = "CHR" Then
                Crit = True
            Else
                Crit = False
            End If
            ' Chloroplast, mitochondrial and CHRUN_RANDOM records are skipped before splitting and
            ' do not update the progress display.
            If UCase(Strings.Left(Ligne, 6)) = "CHLORO" Then
                Crit = False
            ElseIf UCase(Strings.Left(Ligne, 4)) = "MITO" Then
                Crit = False
            ElseIf UCase(Strings.Left(Ligne, 12)) = "CHRUN_RANDOM" Then
                Crit = False
            Else
                V1 = Split(Ligne, Chr(9), , CompareMethod.Text)
                ' Under Option Compare Text this <> is already case-insensitive; in partial mode,
                ' records from other chromosomes are skipped.
                If (GD_Partial.Checked And UCase(V1(0)) <> Chr_Sel) Then
                    Crit = False
                Else
                    Ps = CLng(V1(1))
                    Ref_A = V1(3)
                    V2 = Split(V1(4), ",", , CompareMethod.Text)
                    ' NbPl is the number of alleles at the site, the reference plus each
                    ' comma-separated alternate; e.g. ALT "A,T" gives 3, which excludes the site
                    ' below.
                    NbPl = UBound(V2) + 1
                    ' Finds the GT subfield in the FORMAT column so the same index can be read in
                    ' every sample column; a site without GT is skipped.
                    VS1 = Split(V1(8), ":", , CompareMethod.Text)
                    ACh = -1
                    If UBound(VS1) = 0 Then
                        If VS1(0) = "GT" Then
                            ACh = 0
                        End If
                    Else
                        For Acc = 0 To UBound(VS1)
                            If VS1(Acc) = "GT" Then
                                ACh = Acc
                                Exit For
                            End If
                        Next Acc
                    End If

                    If ACh = -1 Then Crit = False
                    ' A new CHROM value marks a new chromosome. This check runs whether or not the
                    ' record is kept. Chr_Mars counts the chromosomes already finished.
                    If Chr_Code <> V1(0) Then
                        Num_Chr += 1 : Chr_Mars = Num_Chr - 1 : Chr_Code = V1(0)
                        'Ecriture
                        If GD_CHR.Checked Then
                            ' Flushes the previous chromosome: each pair's summed distance is
                            ' divided by its site count, and the counts are copied into
                            ' DComp1.DD1. A zero count sets Retour 999 and jumps to Cibl with Ni_M
                            ' left at the failing pair.
                            If Chr_Mars <> 0 Then
                                ReDim DComp1.DD1(0 To Nb4)
                                For Ni_M = 1 To Nb4
                                    If DComp1.DL1(Ni_M) > 0 Then
                                        DD1.DD1(Ni_M) = DD1.DD1(Ni_M) / DComp1.DL1(Ni_M)
                                        DComp1.DD1(Ni_M) = DComp1.DL1(Ni_M)
                                    Else
                                        Retour = 999
                                        GoTo Cibl
                                    End If
                                Next Ni_M
                                Procedures_Générales.Ecrit_DissC_New(DD1, Retour)
                                If Retour > 0 Then
                                    Exit While
                                End If
                                Procedures_Générales.Ecrit_DissC_New(DComp1, Retour)
                                If Retour > 0 Then
                                    Exit While
                                End If
                            End If
                            ' Starts fresh per-chromosome accumulators named "<output
                            ' base>-<chromosome>.dis" and "<output base>-<chromosome>-Eff.dis",
                            ' with the same row identifiers as DD.
                            With DD1
                                .Chemin = Repert3 : .Nom = Strings.Left(Fich3, InStrRev(Fich3, ".", , CompareMethod.Text) - 1) & "-" & Chr_Code & ".dis"
                                .Typ = "DIS"
                                .Ni = NInd_Sel : .Nti = UNb
                                Ent = "## " & DateString & " - " & TimeString & vbCrLf
                                Ent &= "## Dissimilarity on file:" & Fich1 & " - " & Chr_Code & vbCrLf
                                Ent &= "## with configuration file: " & Fich2 & vbCrLf
                                Ent &= "## saved in file: " & .Nom & vbCrLf
                                .Comment = Ent & CT
                                ReDim .DD1(0 To Nb4)
                                ReDim .Id(0 To NInd_Sel)

                                For Nai = 1 To NInd_Sel
                                    .Id(Nai) = DD.Id(Nai)
                                Next Nai
                            End With

                            With DComp1
                                .Chemin = Repert3 : .Nom = Strings.Left(Fich3, InStrRev(Fich3, ".", , CompareMethod.Text) - 1) & "-" & Chr_Code & "-Eff.dis"
                                .Typ = "DIS"
                                .Ni = NInd_Sel : .Nti = UNb
                                Ent = "## " & DateString & " - " & TimeString & vbCrLf
                                Ent &= "## Effective number for dissimilarity calculation of file:" & Fich1 & " - " & Chr_Code & vbCrLf
                                Ent &= "## with configuration file: " & Fich2 & vbCrLf
                                Ent &= "## saved in file: " & .Nom & vbCrLf
                                .Comment = Ent & CT
                                ReDim .DL1(0 To Nb4)
                                ReDim .Id(0 To NInd_Sel)
                                For Nai = 1 To NInd_Sel
                                    .Id(Nai) = DD.Id(Nai)
                                Next Nai

                            End With
                        End If
                    End If
                    ' Only sites with at most two alleles are used.
                    If NbPl > 2 Then Crit = False

                    If GD_Partial.Checked Then
                        ' The first record beyond End_P ends the whole read, so positions within
                        ' the chosen chromosome are taken as increasing.
                        If Ps > End_P Then Exit While
                        If Ps < ISN Then
                            Crit = False
                        End If
                    End If
                    If Crit Then
                        ' VS2(k) receives the GT string of the k-th selected accession; sample
                        ' columns start at field 9, so VCF accession Nai is read from V1(Nai + 8).
                        ReDim VS2(0 To NInd_Sel)
                        NA = 0
                        For Nai = 1 To UNb
                            If Déclarations.T_I_Sin.Ind2(Nai) = 1 Then
                                NA += 1
                                VS = Split(V1(Nai + 8), ":", , CompareMethod.Text)
                                ' A phased call is read as unphased: 0|1 as 0/1.
                                VS2(NA) = Replace(VS(ACh), "|", "/")
                            End If
                        Next Nai
                        ' Pairs are visited as (Nai, Ni_M1) with Ni_M1 < Nai, and the pair index
                        ' is Ni_M + Ni_M1 with Ni_M = (Nai-2)(Nai-1)/2. For example, Nai 4 gives
                        ' 3, so its pairs take indices 4, 5 and 6, after those of Nai 2 (1) and
                        ' Nai 3 (2, 3).
                        For Nai = 2 To NInd_Sel
                            ' A call starting with "." on either side is skipped, so that pair
                            ' gets neither a distance nor a count for this site.
                            If Strings.Left(VS2(Nai), 1) <> "." Then
                                Ni_M = (Nai - 2) / 2 * (Nai - 1)
                                Ch_Cd = Split(VS2(Nai), "/", , CompareMethod.Text)
                                nb = UBound(Ch_Cd) + 1
                                ' VSn counts the copies of each allele code in the genotype, which
                                ' handles any ploidy; e.g. 0/0/1 gives VSn(0)=2 and VSn(1)=1.
                                ReDim VSn(0 To NbPl)
                                For Nm = 0 To nb - 1
                                    VSn(CByte(Ch_Cd(Nm))) += 1
                                Next Nm
                                For Ni_M1 = 1 To Nai - 1
                                    If Strings.Left(VS2(Ni_M1), 1) <> "." Then
                                        Ch_Cd1 = Split(VS2(Ni_M1), "/", , CompareMethod.Text)
                                        nb1 = UBound(Ch_Cd1) + 1
                                        ReDim VSt(0 To NbPl)
                                        For Nm = 0 To nb1 - 1
                                            VSt(CByte(Ch_Cd1(Nm))) += 1
                                        Next Nm
                                        ' The distance is the sum of absolute differences in
                                        ' allele counts divided by the total number of allele
                                        ' copies. For example, 0/0 vs 0/1 gives 2/4 = 0.5, 0/0 vs
                                        ' 1/1 gives 4/4 = 1, and 0/0/0/1 vs 0/1 gives 2/6, about
                                        ' 0.33.
                                        Ch_NumP = 0
                                        For Nm = 0 To NbPl
                                            Ch_NumP += Math.Abs(VSn(Nm) - VSt(Nm))
                                        Next Nm
                                        Ch_NumP = Ch_NumP / (nb + nb1)
                                        ' The same contribution goes to the overall and the
                                        ' per-chromosome totals, and both counts rise by one, so
                                        ' each pair's mean uses only sites where both accessions
                                        ' were called.
                                        DD.DD1(Ni_M + Ni_M1) += Ch_NumP : DD1.DD1(Ni_M + Ni_M1) += Ch_NumP
                                        DComp.DL1(Ni_M + Ni_M1) += 1
                                        DComp1.DL1(Ni_M + Ni_M1) += 1

                                    End If

                                Next Ni_M1
                            End If
                        Next Nai

                        ' NumPart counts the records that passed every filter.
                        NumPart += 1
                    End If
                    ' Progress is refreshed every 10000 lines read.
                    If NL = Int(NL / 10000) * 10000 Then
                        Count.Text = V1(0) & " / " & Format(CInt(V1(1)), "N0") & vbCrLf
                        Count.Text = Count.Text & Format(NumPart, "N0") & " / " & Format(NL, "N0")
                        Count.Refresh() : Me.Refresh()
                    End If
                End If
            End If
        End While
' Cibl is reached after the last record, after an early Exit While, or after a zero count in a
' per-chromosome flush.
Cibl:
        FileClose(FA)
        ' Flushes the last chromosome, because the flush above only runs when the next chromosome
        ' begins; Chr_Mars >= 0 means at least one record reached the chromosome check.
        If GD_CHR.Checked AndAlso Chr_Mars >= 0 Then
            ReDim DComp1.DD1(0 To Nb4)
            For Ni_M = 1 To Nb4
                If DComp1.DL1(Ni_M) > 0 Then
                    DD1.DD1(Ni_M) = DD1.DD1(Ni_M) / DComp1.DL1(Ni_M)
                    DComp1.DD1(Ni_M) = DComp1.DL1(Ni_M)
                Else
                    Retour = 999
                    Exit For
                End If
            Next Ni_M
            If Retour = 0 Then
                Procedures_Générales.Ecrit_DissC_New(DD1, Retour)
                If Retour = 0 Then
                    Procedures_Générales.Ecrit_DissC_New(DComp1, Retour)
                End If
            End If
        End If
        ' The overall totals are divided the same way; a pair never scored anywhere sets Retour
        ' 9999.
        If Retour = 0 Then
            ReDim DComp.DD1(0 To Nb4)
            For Ni_M = 1 To Nb4
                If DComp.DL1(Ni_M) > 0 Then
                    DD.DD1(Ni_M) = DD.DD1(Ni_M) / DComp.DL1(Ni_M)
                    DComp.DD1(Ni_M) = DComp.DL1(Ni_M)
                Else
                    Retour = 9999
                    Exit For
                End If
            Next Ni_M
        End If
        If Retour = 0 Then
            Procedures_Générales.Ecrit_DissC_New(DD, Retour)
            If Retour = 0 Then
                Procedures_Générales.Ecrit_DissC_New(DComp, Retour)
                ' With New_ID checked, the identifiers built in FichId_Click are also saved, after
                ' both dissimilarity files.
                If New_ID.Checked Then Procedures_Générales.Ecrit_DonC_New(IFI, Retour)
            End If
        End If
        Fin = TimeOfDay : Me.Cursor = Cursors.Default
        If Retour = 0 Then
            Title = "Dissimilarity computing procedure completed !"
            Msg = "From VCF file with genotypes: " & File_Dis.Text & vbCrLf
            Msg = Msg & "with ploidy configuration filewriten in VCF file: " & File_VCF.Text & vbCrLf
            Msg = Msg & "writen in Darwin files: " & File_Dis.Text & vbCrLf
            Msg = Msg & Format(NumPart, "#,#") & " records scaned / " & Format(NL, "#,#") & vbCrLf
            ' The elapsed time is the difference of the two times of day, shown as
            ' hours:minutes:seconds.
            Msg = Msg & " in time of: " & Format(Date.FromOADate(Fin.ToOADate - Deb.ToOADate), "HH:mm:ss")
            DgDef = vbInformation
            Response = MsgBox(Msg, DgDef, Title)
        Else
            Title = "Dissimilarity computing procedure aborted !"
            Msg = "From VCF file with genotypes: " & File_Dis.Text & vbCrLf
            Msg = Msg & "with ploidy configuration filewriten in VCF file: " & File_VCF.Text & vbCrLf
            Msg = Msg & "writen in Darwin files: " & File_Dis.Text & vbCrLf
            Msg = Msg & Format(NumPart, "#,#") & " records scaned / " & Format(NL, "#,#") & vbCrLf
            Msg = Msg & " in time of: " & Format(Date.FromOADate(Fin.ToOADate - Deb.ToOADate), "HH:mm:ss")
            Msg = Msg & vbCrLf & "Error on:" & vbCrLf
            If Retour = 999 Then
                ' Recovers the pair from its linear index by inverting Ni_M = (Nai-2)(Nai-1)/2 +
                ' Nb_L; e.g. Ni_M 5 gives Nai = round(sqrt 10)+1 = 4 and Nb_L = 5-3 = 2, the pair
                ' (4, 2).
                Nai = Math.Round(Math.Sqrt(2 * Ni_M), 0) + 1
                Nb_L = Ni_M - ((Nai - 2) * (Nai - 1)) / 2

                Msg = Msg & Chr_Code & ": " & "Effective number is null for unit pair " & DD.Id(Nai) & "-" & DD.Id(Nb_L) & vbCrLf
            ElseIf Retour = 9999 Then
                Nai = Math.Round(Math.Sqrt(2 * Ni_M), 0) + 1
                Nb_L = Ni_M - ((Nai - 2) * (Nai - 1)) / 2
                Msg = Msg & "Global Effective number is null for unit pair " & DD.Id(Nai) & "-" & DD.Id(Nb_L) & vbCrLf
            Else
                Msg = Msg & "Error while writing dissimilarity procedure..." & vbCrLf
            End If
            DgDef = vbExclamation
            Response = MsgBox(Msg, DgDef, Title)
        End If

        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
    End Sub

    ''' <summary>
    ''' Chooses the identifiers (.don) file that labels the output rows. With New_ID checked, a file
    ''' to create is chosen, and IFI is built in memory with two identifier rows (VCF number and VCF
    ''' name) and identity index maps. Otherwise the file is read by Lect_DonC_New against UName.
    ''' The selection and run controls are re-enabled only when this step succeeds.
    ''' </summary>
    Private Sub FichId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FichID.Click
        Dim Chem As String = ""

        FichIdent.Text = "No selected file..." : Sel_ACC.Enabled = False
        Dis_Opt.Enabled = False : GB_Run.Enabled = False
        Chx_FichInit(Fich_Opt)
        If New_ID.Checked Then
            Fich_Opt.Filters = "Identifiers (.don)|*.don"
            Fich_Opt.InitDir = Repert4
            ' The proposed name is the VCF name up to and including its first dot, followed by
            ' "don".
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
        Dim Retour As Integer, Nai As Integer
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub
        Fich4 = Fich_Opt.FileName
        NOMFICHIER(Fich4, Repert4, Fich4, Chem)
        IFI.Chemin = Repert4 : IFI.Nom = Fich4
        If New_ID.Checked Then
            IFI.NiId = UNb : IFI.Nv = 1
            ReDim IFI.Ident(0 To IFI.Nv, 0 To IFI.NiId)
            ReDim IFI.IdId(0 To IFI.NiId)
            ReDim IFI.IdId_Inv(0 To IFI.NiId)
            ' Row 0 holds the numbers that Run_Procs_Click writes as each output row's identifier.
            IFI.Ident(0, 0) = "N° VCF" : IFI.Ident(1, 0) = "Code VCF"
            For Nai = 1 To IFI.NiId
                IFI.Ident(0, Nai) = Nai : IFI.Ident(1, Nai) = UName(Nai)
                IFI.IdId(Nai) = Nai : IFI.IdId_Inv(Nai) = Nai
            Next Nai
        Else

            Lect_DonC_New(IFI, UNb, UName, Retour)
        End If
        If Retour <> 0 Then Exit Sub
        FichIdent.Text = Fich4
        Sel_ACC.Enabled = True : Dis_Opt.Enabled = True : GB_Run.Enabled = True

    End Sub

    ''' <summary>
    ''' Shows the VCF name and location together with the ploidy file's header text CT; Title and
    ''' Msg are shared fields filled before the dialog opens.
    ''' </summary>
    Private Sub Info_Stats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Info_Stats.Click
        Title = "Parameters analysis of current results file"
        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Msg = Msg & CT & vbCrLf
        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()
    End Sub
    ''' <summary>
    ''' Chooses the VCF file and reads only its header; the first line must start with
    ''' ##fileformat=VCFv, and the #CHROM line gives the accession names. All later choices are
    ''' reset, and the shared selection T_I_Sin is rebuilt with every accession flagged 0, leaving
    ''' Read_PLC to set the flags.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File.Click
        Dim Chem As String = ""
        Run_Procs.Enabled = False
        File_VCF.Text = "No selected file..." : File_PLC.Text = "No selected file..."
        FichIdent.Text = "No selected file..." : File_Dis.Text = "No selected file..."
        PLC_File.Enabled = False : Identif.Enabled = False : Sel_ACC.Enabled = False
        Dis_Opt.Enabled = False : GB_Run.Enabled = False
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Dim Retour As Integer, Ind As Integer, NbL As Long
        Dim Ligne As String, V2() As String
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub
        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, Chem)
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
        Retour = 1
        ' An empty file leaves Retour at 1, and the method returns after closing the file.
        If EOF(1) Then Ligne = "" Else Ligne = LineInput(1)
        If Strings.Left(Ligne, 17) = "##fileformat=VCFv" Then
            While Not EOF(1)
                Ligne = LineInput(1)
                If Strings.Left(Ligne, 6) = "#CHROM" Then
                    'Déclaration du nombre d'Ind et Indicateurs
                    V2 = Split(Ligne, Chr(9), , CompareMethod.Text)
                    NbL = UBound(V2) + 1
                    ' The first nine columns are fixed VCF fields up to FORMAT, so e.g. 12 columns
                    ' give 3 accessions, named from V2(9) onward into UName(1..UNb).
                    UNb = NbL - 9
                    ReDim UName(0 To UNb), NIind_Name(0 To UNb)

                    For Ind = 1 To UNb
                        UName(Ind) = V2(Ind + 8) : NIind_Name(Ind) = UName(Ind)
                    Next Ind
                    Retour = 0
                    Exit While
                End If
            End While
        Else
            Retour = 1
        End If
        FileClose(1)
        If Retour <> 0 Then Exit Sub
        ' The selection form is rebuilt for the new accession list and attached to the main MDI
        ' window.
        SelectionI.Dispose() : SelectionI = Nothing : SelectionI = New Choix_Individus
        SelectionI.MdiParent = TELLAVEL_Main
        NInd_Sel = UNb
        Ind_Sel.Text = NInd_Sel & "/" & UNb
        With Déclarations.T_I_Sin
            ReDim .Indiv(0 To UNb)
            ReDim .Ind0(0 To UNb)
            ReDim .Ind1(0 To UNb)
            ReDim .Ind2(0 To UNb)
            .Ni = UNb : .Nti = UNb
            For Ind = 1 To UNb
                .Ind0(Ind) = UName(Ind) : .Ind1(Ind) = Ind : .Ind2(Ind) = 0 : .Indiv(Ind) = Ind
            Next Ind
        End With
        Procedures_Générales.Copy_Sel_I(T_I_Sin_L, Déclarations.T_I_Sin)
        ' The ploidy and output choosers start in the VCF's folder.
        Repert2 = Repert1 : File_VCF.Text = Fich1
        Repert3 = Repert1 : Repert4 = Repert4
        PLC_File.Enabled = True
    End Sub

    ''' <summary>
    ''' Chooses a .plc ploidy configuration file for reading and parses it with Read_PLC; the
    ''' identifier step is enabled only when parsing returns 0. The later choices are reset first.
    ''' </summary>
    Private Sub PLC_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLC_File.Click
        Dim Chem As String = ""
        Chx_FichInit(Fich_Opt)
        FichIdent.Text = "No selected file..." : File_Dis.Text = "No selected file..." : Identif.Enabled = False : Sel_ACC.Enabled = False
        Dis_Opt.Enabled = False : GB_Run.Enabled = False
        Fich2 = "" : Fich_Opt.Filters = "Plody configuration file (.plc)|*.plc" : Fich_Opt.InitDir = Repert2
        Fich_Opt.FileName = Fich2 : Fich_Opt.RequireExt = "plc"
        Fich_Opt.DialogTitle = "Choose plc file to edit..." : Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = False 'Lecture
        Dim Retour As Integer
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, Chem)
        Read_PLC(Retour)
        If Retour <> 0 Then Exit Sub
        File_PLC.Text = Fich2
        Identif.Enabled = True
    End Sub

    ''' <summary>
    ''' Proposes an output name from the VCF base name and enables the run button once a .dis file
    ''' is chosen. In partial mode it does nothing until the chromosome, start and end are all
    ''' filled in.
    ''' </summary>
    Private Sub Output_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Output_File.Click
        Dim Chem As String = ""
        Chx_FichInit(Fich_Opt)
        Dim Retour As Integer
        If GD_Partial.Checked Then
            If Trim(S_CHR.Text) = "" Or Trim(Start_Posit.Text) = "" Or Trim(End_Posit.Text) = "" Then Exit Sub
            ' e.g. VCF "run.vcf" with chromosome "chr2", start 100 and end 500 proposes
            ' "run-chr2(100-500)".
            Fich3 = Mid(Fich1, 1, InStrRev(Fich1, ".", , CompareMethod.Text) - 1) & "-" & Trim(S_CHR.Text) & "(" & CLng(Start_Posit.Text) & "-" & CLng(End_Posit.Text) & ")"
        Else
            Fich3 = Mid(Fich1, 1, InStrRev(Fich1, ".", , CompareMethod.Text) - 1)
        End If
        Fich_Opt.Filters = "Darwin dissimilarity (.dis)|*.dis"
        Fich_Opt.InitDir = Repert3 : Fich_Opt.FileName = Fich3
        Fich_Opt.RequireExt = "dis" : Fich_Opt.DialogTitle = "Choose dis file to create..."
        Fich_Opt.CancelError = True : Fich_Opt.Ecrit = True
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub
        Fich3 = Fich_Opt.FileName
        NOMFICHIER(Fich3, Repert3, Fich3, Chem)
        File_Dis.Text = Fich3
        Run_Procs.Enabled = True
    End Sub

    ''' <summary>
    ''' On the first Shown event the VCF chooser opens by itself; Init prevents it from opening
    ''' again.
    ''' </summary>
    Private Sub SNP_Dis_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Init Then
            Init = False
            Input_File_Click(Input_File, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Scales the font by the shared factor FTP and makes it bold, places the form at the top-left,
    ''' and resets Init so the next Shown event opens the chooser.
    ''' </summary>
    Private Sub SNP_Dis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Font = New Font(Font.Name, Font.Size * FTP, FontStyle.Bold)
        Me.Top = 0 : Me.Left = 0 : Init = True
    End Sub


    ''' <summary>
    ''' Opens the accession selection form. Annul is set True before showing it, and
    ''' Retour_Select_Ind treats a still-True Annul as a cancel; T_Appelant records "SNP_Dis" as the
    ''' caller.
    ''' </summary>
    Private Sub Select_Ind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Select_Ind.Click
        NomFich = Fich1
        Déclarations.Annul = True
        Déclarations.T_Appelant = "SNP_Dis"
        SelectionI.Show()
    End Sub

    Private Sub GD_Partial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GD_Partial.CheckedChanged
        ' The chromosome and position inputs are usable only in partial mode.
        CHR_Settings.Enabled = GD_Partial.Checked
    End Sub

    ''' <summary>
    ''' Accepts only digits, a single decimal point and backspace; any other key becomes Chr(0) and
    ''' is marked handled, so it is not entered.
    ''' </summary>
    Private Sub Start_Posit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Start_Posit.KeyPress
        Dim Nc As Short

        Nc = Asc(e.KeyChar)
        If (Nc < 48 Or Nc > 57) And Nc <> 46 And Nc <> 8 Then Nc = 0
        If Nc = 46 And InStr(1, Start_Posit.Text, ".", CompareMethod.Text) > 0 Then Nc = 0
        e.KeyChar = Chr(Nc)
        If Nc = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same filtering as Start_Posit to the end position.
    ''' </summary>
    Private Sub End_Posit_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles End_Posit.KeyPress
        Dim Nc As Short

        Nc = Asc(e.KeyChar)
        If (Nc < 48 Or Nc > 57) And Nc <> 46 And Nc <> 8 Then Nc = 0
        If Nc = 46 And InStr(1, End_Posit.Text, ".", CompareMethod.Text) > 0 Then Nc = 0
        e.KeyChar = Chr(Nc)
        If Nc = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
