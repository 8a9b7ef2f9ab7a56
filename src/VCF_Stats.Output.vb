' Ranks an accession's alleles by depth and drops minor ones, builds "##" header blocks describing
' the run's settings, and writes tab-separated result lines. Header text accumulates in a string
' passed by reference. Analyse_Global_Conditions resets it and Analyse_Detailled_Conditions
' appends to it, so the global one must run first. The output routines Print to a file number the
' caller has already opened, writing one line per window or per selected accession from shared
' fields such as NInd_Sel and AF.
Partial Friend Class VCF_Stats
    Inherits System.Windows.Forms.Form

#Region "Analyse des par SNP pour Ploïdies,...."
    ''' <summary>
    ''' Ranks the first NbA depths of ADN into Ord, strongest first, then zeroes trailing alleles
    ''' whose share of ADL is below AF percent. ADN comes back holding only the kept depths, in rank
    ''' order. Max must equal the largest depth on entry, or nothing matches on the first pass. NbA
    ''' and ADL are lowered by whatever is removed.
    ''' </summary>
    Private Sub Tri_All(ByRef ADN() As Integer, ByRef ADNs() As Integer, ByVal Max As Integer, ByRef Ord() As Short, ByRef NbA As Byte, ByRef ADL As Integer)
        Dim ADNbis() As Integer
        Dim Min As Integer
        Dim I As Integer, Max2 As Integer
        Dim N, NbA_ini As Integer

        ' Max2 holds the depth ranked on the previous pass. -1000 lies below any depth, so the
        ' first lower value found replaces Min.
        Max2 = 100000000
        Min = -1000
        I = 0
        NbA_ini = NbA
        'Isole et classe si 2 Allèles majoritaires
        'envoi: Max val la + importante du tableau pour tous les allèles
        'retour: Ord (classées avec plus fort allèle en premier)
        Do While I < NbA
            ' Each pass records every allele equal to Max, so tied alleles are ranked in index
            ' order. The same pass also finds the next lower depth. Example: ADN = {30, 5, 65}
            ' with Max = 65 gives Ord = {2, 0, 1}.
            For N = 0 To NbA - 1
                If ADN(N) < Max2 And ADN(N) = Max Then
                    Ord(I) = N
                    I += 1
                Else
                    If ADN(N) < Max And ADN(N) > Min Then Min = ADN(N)
                End If
            Next
            Max2 = Max
            Max = Min
            Min = -1000
        Loop
        'supprime les Alléles mineurs
        For N = UBound(ADN) To 1 Step -1
            ' Works upward from the weakest allele and stops at the first one that is non-zero and
            ' reaches AF, so Ord(0) is never removed. With ADL = 100 and AF = 10, the 5 (5 %) is
            ' zeroed and ADL drops to 95. The 30 (31.6 % of 95) then stops the loop.
            If Not ((ADN(Ord(N)) = 0) Or (CDbl(ADN(Ord(N))) / CDbl(ADL) * 100 < AF)) Then Exit For
            ADL -= ADN(Ord(N))
            ADN(Ord(N)) = 0
            NbA -= 1
        Next
        'Copie les ADN dans ADNs Avant modif de taille
        ReDim ADNs(NbA_ini - 1)
        ' ADNs keeps the original positions and length with minor alleles zeroed, giving {30, 0,
        ' 65} in the example.
        For N = 0 To NbA_ini - 1
            ADNs(N) = ADN(N)
        Next
        ' Only the kept alleles are copied, strongest first, so here ADN ends as {65, 30}.
        ReDim ADNbis(NbA - 1)
        For N = 0 To NbA - 1
            ADNbis(N) = ADN(Ord(N))
        Next
        ADN = ADNbis
    End Sub

#End Region

#Region "Sortie des caracteristiques génériques et conditions d'analyse"
    ''' <summary>
    ''' Overwrites TT with a timestamped block listing the files and every setting. Each checkbox
    ''' writes either its excluded or its kept wording, so every chromosome class always appears.
    ''' </summary>
    Private Sub Analyse_Global_Conditions(ByRef TT As String, ByVal Trait As String, ByVal Fichier As String)

        Dim I As Integer
        TT = "## " & DateString & " - " & TimeString & vbCrLf
        TT += "## Log file: " & FichLog & vbCrLf
        TT += "## " & Trait & " on file: " & Fich1 & vbCrLf
        TT += "## Output file: " & Fichier & vbCrLf
        'Full description of parameters used for this analysis
        TT += "## " & vbCrLf & "## Analysis settings" & vbCrLf
        TT += "## - Chromosome selection if present:" & vbCrLf
        If Not Incl_chr.Checked Then TT += "## " & vbTab & "Nuclear excluded" & vbCrLf Else TT _
+= "## " & vbTab & "Nuclear kept" & vbCrLf
        If Not Incl_Chloro.Checked Then TT += "## " & vbTab & "Chloro excluded" & vbCrLf Else TT _
+= "## " & vbTab & "Chloro kept" & vbCrLf
        If Not Incl_Mito.Checked Then TT += "## " & vbTab & "Mito excluded" & vbCrLf Else TT _
+= "## " & vbTab & "Mito kept" & vbCrLf
        If Not Incl_0.Checked Then TT += "## " & vbTab & "chrUn_random excluded" & vbCrLf Else TT _
+= "## " & vbTab & "chrUn_random kept" & vbCrLf
        TT += "## - Accessions:" & vbCrLf
        ' Accessions whose Ind2 entry is 0, scanned over indices 1 to UNb, are listed as excluded.
        If NInd_Sel <> UNb Then
            TT += "## " & vbTab & NInd_Sel & " accessions kept on " & UNb & vbCrLf
            TT += "## " & vbTab & "List of excluded accessions:" & vbCrLf
            TT += "## "
            For I = 1 To UNb
                If T_I_Sin.Ind2(I) = 0 Then
                    TT += vbTab & UName(I)
                End If
            Next
            TT += vbCrLf
        Else
            TT += "## " & vbTab & "All accessions kept on:" & vbTab & UNb & vbCrLf
        End If
        ' The section is written only when at least one site filter is checked.
        If F_QD.Checked Or F_FS.Checked Or F_SOR.Checked Or F_MQ.Checked Then
            TT += "## - Site Filters:" & vbCrLf
            If F_QD.Checked Then TT += "## - Sites with QD value less than " & QD & " are excluded (If QD values available)" + vbCrLf
            If F_FS.Checked Then TT += "## - Sites with FS value grater than " & FS & " are excluded (If FS values available)" + vbCrLf
            If F_SOR.Checked Then TT += "## - Sites with SOR value grater than " & SOR & " are excluded (If SOR values available)" + vbCrLf
            If F_MQ.Checked Then TT += "## - Sites with MQ value grater less " & MQ & " are excluded (If MQ values available)" + vbCrLf
        End If

        'Add explanation of main filtering steps
        TT += "## - Validation of alleles for an accession:" & vbCrLf
        TT += "## " & vbTab & "Only alleles with relative depth greater than: " & AF & " % are kept" & vbCrLf
        TT += "## " & vbTab & "Allele kept if present at least in: " & Ni_MAll & " accessions on " & NInd_Sel & vbCrLf

        'Add explanation of main filtering steps
        TT += "## - Mono allelic sites:" & vbCrLf
        If Excl_Mono_sites.Checked Then
            TT += "## " & vbTab & "Mono allelic sites excluded (on selected accessions)" & vbCrLf
        Else
            TT += "## " & vbTab & "Mono allelic sites kept (on selected accessions)" & vbCrLf
        End If

        'Add explanation of main filtering steps
        TT += "## - Depth Filters:" & vbCrLf
        TT += "## " & vbTab & "Min depth Filter:" & vbTab
        ' T_Si and T_Ss decide whether the SI and SS thresholds are printed or "None" is written
        ' instead.
        If T_Si Then TT += SI & vbCrLf Else TT += "None" & vbCrLf
        TT += "## " & vbTab & "Max depth Filter:" & vbTab
        If T_Ss Then TT += SS & vbCrLf Else TT += "None" & vbCrLf


        TT += "## - Multi allelic sites:" & vbCrLf
        If M_All_All.Checked Then
            TT += "## " & vbTab & "All sites are kept (even tri or tetra allelic)" & vbCrLf
        ElseIf M_All_Local.Checked Then
            TT += "## " & vbTab & "Exclude, for an accession, the sites which are tri or tetra-allelic for this accession" & vbCrLf
        ElseIf M_All_Global.Checked Then
            TT += "## " & vbTab & "Exlude for all selected accessions the sites for which more than two alleles are present among these accessions" & vbCrLf
        End If
        TT += "## " & vbTab & "Sites kept if present at least in " & Ni_M & " accessions on " & NInd_Sel & vbCrLf

        TT += "##" & vbCrLf

        'End add explanation of main filtering steps
    End Sub


    ''' <summary>
    ''' Appends the window settings to TT. The overlap in number is W - WS, so W = 100 and WS = 80
    ''' gives 20. W_Step.Text must be numeric, or CInt throws.
    ''' </summary>
    Private Sub Analyse_Detailled_Conditions(ByRef TT As String)
        'Add explanation of main filtering steps
        TT += "## - Window parameters values:" & vbCrLf
        TT += "## " & vbTab & "- Window size in: " & vbTab
        If W_KB.Checked Then TT += W_KB.Text & vbCrLf Else TT += W_SNP.Text & vbCrLf

        TT += "## " & vbTab & "Size:" & vbTab & W & vbCrLf
        TT += "## " & vbTab & "overlap in %: " & vbTab & CInt(W_Step.Text) & vbCrLf
        TT += "## " & vbTab & "overlap in number: " & vbTab & W - WS & vbCrLf

        TT += "## " & vbTab & "- Error rate for ploidy ratios estimations: " & vbTab & ER.Text & vbCrLf

        'End add explanation of main filtering steps

    End Sub

#End Region

#Region "Out_W : out put informations for a Windows regions regardinf ploidies, ..."
    ''' <summary>
    ''' Writes one line per window: the 1-based chromosome number, the name, PD, PF and NP. When NP
    ''' is above 0, a column block follows for each selected accession. Setting A34 drops the NbA(3)
    ''' and NbA(4) columns.
    ''' </summary>
    Private Sub Out_W(ByVal NF As Integer, ByVal NCHR As Integer, ByVal CHR As String, ByRef X As Wind_Pos, ByVal A34 As Boolean)
        Dim Nb1, Nb2, Nb3, Nb4, NbDip As Integer, MP As Byte, LHP As Single, LHT As Double
        Dim I As Short
        Dim Lig As String

        'nomination of the different analysed chromosmes
        Lig = CStr(NCHR + 1) & vbTab & CHR & vbTab & X.PD & vbTab & X.PF & vbTab & X.NP
        If X.NP > 0 Then
            For I = 1 To NInd_Sel
                With X.Ac(I)
                    ' MP is 1 when F exceeds 95 % of Nc. Otherwise, if A > B + C, MP is 4 when D +
                    ' E exceeds half of A + B, else 2. Failing that, MP is 3 when B + C > D + E,
                    ' else 4. Example: A = 10, B = 2, C = 3, D = 1, E = 1 gives 10 > 5 and 2 ≤ 6,
                    ' so MP = 2.
                    If (.CPR.F / X.Ac(I).Nc) > 0.95 Then
                        MP = 1
                    Else
                        Nb1 = .CPR.A + .CPR.B
                        Nb2 = .CPR.B + .CPR.C
                        Nb3 = Nb2 + .CPR.D
                        Nb4 = .CPR.D + .CPR.E
                        NbDip = .CPR.C + Nb4  'Nb de SNP Diploide
                        If .CPR.A > Nb2 Then
                            If Nb4 > Nb1 * 0.5 Then
                                MP = 4
                            Else
                                MP = 2
                            End If
                        ElseIf (Nb2 > Nb4) Then
                            MP = 3
                        Else
                            MP = 4
                        End If
                    End If
                    ' When LH1 exceeds 95 % of Nc, LHP is 1 and LH2 to LH4 are zeroed before being
                    ' written. Otherwise LHP takes the largest positive value among them, with
                    ' ties going to the lower number because the comparisons are strict. LHP stays
                    ' 0 when none is positive.
                    LHT = Double.MinValue
                    If .CPR.LH1 > X.Ac(I).Nc * 0.95 Then
                        LHP = 1
                        .CPR.LH2 = 0
                        .CPR.LH3 = .CPR.LH2
                        .CPR.LH4 = .CPR.LH2
                    Else
                        LHT = 0
                        LHP = 0
                        If .CPR.LH2 > LHT Then LHT = .CPR.LH2 : LHP = 2
                        If .CPR.LH3 > LHT Then LHT = .CPR.LH3 : LHP = 3
                        If .CPR.LH4 > LHT Then LHT = .CPR.LH4 : LHP = 4
                    End If
                    'Lignes de reports
                    Lig = Lig & vbTab & .MD & vbTab & .ED & vbTab & .Nc
                    ' Writes 0 instead of Pc / Nc when Nc is 0, which avoids a division by zero.
                    If X.Ac(I).Nc = 0 Then
                        Lig = Lig & vbTab & 0
                    Else
                        Lig = Lig & vbTab & Math.Round(.Pc / .Nc, 1)
                    End If
                    Lig = Lig & vbTab & .CPR.A & vbTab & .CPR.B & vbTab & .CPR.C & vbTab & .CPR.D & vbTab & .CPR.E & vbTab & .CPR.F & vbTab & MP
                    Lig = Lig & vbTab & .NbA(1) & vbTab & .NbA(2)
                    If Not A34 Then Lig = Lig & vbTab & .NbA(3) & vbTab & .NbA(4)
                    Lig = Lig & vbTab & .CPR.NbLH & vbTab & .CPR.LH1 & vbTab & .CPR.LH2 & vbTab & .CPR.LH3 & vbTab & .CPR.LH4 & vbTab & .CPR.W & vbTab & LHP
                End With
            Next I
        End If
        ' The line is printed even for a window without sites.
        Lig = Lig & vbCrLf
        Print(NF, Lig)

    End Sub
#End Region

#Region "Out Depths"
    ''' <summary>
    ''' Prints one line per selected accession: chromosome number, name, accession index and name,
    ''' MD, ED, Nc and SmDp. The class counts Nb(0) to Nb(NB_Cl) follow, giving NB_Cl + 1 columns.
    ''' </summary>
    Private Sub Out_Depth_D(ByVal NF As Integer, ByVal NCHR As Integer, ByRef X As CHR_Distrib)
        Dim I, J As Short
        Dim Lig As String
        For I = 1 To NInd_Sel
            Lig = CStr(NCHR + 1) & vbTab & X.CHR & vbTab & I & vbTab & NIind_Name(I)
            With X.Acc(I)
                Lig = Lig & vbTab & .MD & vbTab & .ED & vbTab & .Nc & vbTab & .SmDp
                For J = 0 To X.NB_Cl
                    Lig = Lig & vbTab & .Nb(J)
                Next
                Lig = Lig & vbCrLf
            End With
            Print(NF, Lig)
        Next
    End Sub

#End Region

#Region "Out Depths"
    ''' <summary>
    ''' Uses the same layout as Out_Depth_D, without the SmDp column.
    ''' </summary>
    Private Sub Out_Ploid_D(ByVal NF As Byte, ByVal NCHR As Integer, ByRef X As CHR_Distrib)
        Dim I, J As Short
        Dim Lig As String
        For I = 1 To NInd_Sel
            Lig = CStr(NCHR + 1) & vbTab & X.CHR & vbTab & I & vbTab & NIind_Name(I)
            With X.Acc(I)
                Lig = Lig & vbTab & .MD & vbTab & .ED & vbTab & .Nc
                For J = 0 To X.NB_Cl
                    Lig = Lig & vbTab & .Nb(J)
                Next
                Lig = Lig & vbCrLf
            End With
            Print(NF, Lig)
        Next
    End Sub
#End Region

End Class
