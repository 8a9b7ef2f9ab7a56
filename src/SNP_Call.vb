' Turns per-accession allele depths from a VCF file into genotype calls that follow each
' accession's ploidy, and writes them to a new VCF file. The user picks the input VCF first:
' Input_File_Click reads the accession names from the #CHROM line. Next comes a ploidy
' configuration file: Read_PLC loads its ## header into the filter controls and fields, and its
' CHR/Acc lines into Pl_Cf. Then the user picks an output name, and Run_Procs_Click streams the
' records, applies the INFO and depth filters, ranks depths with Tri_All and writes a GT value per
' accession. These steps share the module fields, Pl_Cf, CT and the global array
' Déclarations.T_I_Sin.Ind2, where 1 marks an accession to genotype and 2 one listed as excluded,
' so they must run in that order. Option Compare Text makes every = comparison, and every InStr
' without an explicit compare argument, ignore case.
Option Compare Text

Partial Friend Class SNP_Call
    ' Declarations des variables
    Private Fich1 As String ' file name of TELLAVEL file
    ''' <summary>
    ''' Input_File_Click sets a placeholder built from the VCF base name, and PLC_File_Click
    ''' replaces it with the chosen file. Output_File_Click takes the three characters before its
    ''' first dot for the default output name, so at least three characters must precede that dot.
    ''' </summary>
    Private Fich2 As String ' file name of plc file
    ''' <summary>
    ''' Cleared when a plc file is chosen, then set by Output_File_Click, which refuses a value
    ''' equal to Fich1.
    ''' </summary>
    Private Fich3 As String ' file name of vcf file
    Private NFich As String
    ''' <summary>
    ''' Input_File_Click copies it into Repert2 and Repert3 as their starting folders, and the run
    ''' log is written here.
    ''' </summary>
    Private Repert1 As String ' Directory of TELLAVEL file
    Private Repert2 As String ' Directory of plc file
    Private Repert3 As String ' Directory of vcf file
    ''' <summary>
    ''' Read_PLC sets it True and clears it when the multi-allelic header line says all sites are
    ''' kept. Run_Procs_Click works from its own local Di, set from M_All_All.
    ''' </summary>
    Private Di As Boolean ' Index if "Exclude for all accessions multi-allele sites" option choosen
    Private New_V As Boolean ' window parameter is changed
    Private NbWind As Short ' Number of window parameters
    ''' <summary>
    ''' Set by Read_PLC from the window-parameter header section: kB when the line after the title
    ''' mentions kb (case ignored), otherwise SNP.
    ''' </summary>
    Private W_Type As String ' type of window (kB or SNP)
    ''' <summary>
    ''' Read from the third tab field of the line that follows the window type line.
    ''' </summary>
    Private W_Len As Long ' number of kb or SNP per window
    Private Cur_Chr As Integer ' current chromosom position in GB file (numeric value in GB file)
    Private NChr As Integer ' Total number of chromosoms in current GB file
    ''' <summary>
    ''' Read_PLC counts CHR lines into it while filling Pl_Cf, so after a read it holds the number
    ''' of chromosome blocks. Run_Procs_Click keeps a local counter of the same name.
    ''' </summary>
    Private NbChr As Integer ' Actual chromosome is the nbchr-th chromosome recorded in PLC
    Private FichLog As String ' Log file name
    Private Num_Fich As Integer
    ''' <summary>
    ''' SNP_Call_Load sets it. The first Shown event clears it and opens the input-file dialog, so
    ''' later Shown events do nothing.
    ''' </summary>
    Private Init As Boolean = True ' If true  first show of window
    ''' <summary>
    ''' Run_Procs_Click clears it when a depth-limit check fails, which aborts the run before any
    ''' file is opened.
    ''' </summary>
    Private Suite As Boolean  ' If true, procedure can start
    Private Index_Ident As Short
    ''' <summary>
    ''' Input_File_Click disposes and recreates this selection form for each new VCF so it starts
    ''' from the new accession list; Select_Ind_Click shows it.
    ''' </summary>
    Private SelectionI As New Choix_Individus
    ''' <summary>
    ''' Snapshot of the global selection taken with Copy_Sel_I after each accepted selection or plc
    ''' read. Retour_Select_Ind copies it back when the selection is cancelled.
    ''' </summary>
    Private T_I_Sin_L As Déclarations.T_SIndividus = Nothing ' selection of accessions in case of cancel
    ''' <summary>
    ''' First set from the plc header. Read_PLC then resets it at each CHR line and counts the Acc
    ''' lines, so after a read it holds the count of the last CHR block. Retour_Select_Ind recounts
    ''' it from Ind2.
    ''' </summary>
    Private NInd_Sel As Integer ' Nombre individus selected
    ''' <summary>
    ''' Sized to UNb+1 in Input_File_Click. Retour_Select_Ind fills it from index 1 with the
    ''' selected names, in VCF column order.
    ''' </summary>
    Private NIind_Name() As String ' Names of selected units
    ''' <summary>
    ''' Maps the k-th Acc line of the current CHR block (k from 1) to that accession's index in
    ''' UName. It is sized UNb+1, so a block with more than UNb Acc lines raises an index error,
    ''' which is reported as a format error.
    ''' </summary>
    Private IdInv() As Integer ' Id of invariant units
    ''' <summary>
    ''' Minimum number of selected accessions that must keep nonzero depth for a site to be kept.
    ''' The items of Unit_Percent are 1, 2, …, so the value is SelectedIndex + 1.
    ''' </summary>
    Private Ni_M As Long ' Min accessions number to keep SNP site defined by user
    ''' <summary>
    ''' Minimum number of accessions that must carry an allele for it to count towards the site's
    ''' allele total. It only applies when above 1.
    ''' </summary>
    Private Ni_MAll As Long
    ''' <summary>
    ''' Total accession count read from the plc header. It must equal the VCF's UNb, otherwise
    ''' Read_PLC stops with Retour = 2.
    ''' </summary>
    Private UNb1 As Integer
    Private W_UName() As String ' List des individus presents plus defines dans le fichier PLC
    Private W_V() As Integer ' valeurs de poids des individus dans le fichier PLC
    Private W, WS As Integer ' Index de parcours de W_Uname
    ''' <summary>
    ''' Switch the low and high depth limits on or off; Run_Procs_Click copies them from
    ''' CBox_Low_Deep and CBox_High_Deep.
    ''' </summary>
    Private T_Si, T_Ss As Boolean ' Filtre sur les coverages
    ''' <summary>
    ''' Inclusive low and high bounds on an accession's total depth after Tri_All has dropped minor
    ''' alleles. An accession outside them gets no genotype and does not count towards Ni_M.
    ''' </summary>
    Private SI, SS As Long ' Min et Max coverage définis dans le fichier VCF
    ''' <summary>
    ''' Percentage threshold used in Tri_All: an allele below AF percent of the accession's
    ''' remaining total depth is dropped. Its text box clamps it to 0–10.
    ''' </summary>
    Private AF As Short ' min value depth pour La base alternative
    ''' <summary>
    ''' When F_FS is checked, sites whose INFO FS value is above this are dropped. Its text box
    ''' clamps it to 0–400.
    ''' </summary>
    Private FS As Short ' Valeur maximal du FS (Fisher Strand) (correspondant a la pvalues exact test
    ''' <summary>
    ''' When F_MQ is checked, sites whose INFO MQ value is below this are dropped; clamped to 0–100.
    ''' </summary>
    Private MQ As Short ' Valeur minimale du score Mapping Quality (MQ)
    ''' <summary>
    ''' When F_QD is checked, sites whose INFO QD value is below this are dropped; clamped to 0–100.
    ''' </summary>
    Private QD As Short ' Valeur minimale du score QD (Qual By Depth)
    ''' <summary>
    ''' When F_SOR is checked, sites whose INFO SOR value is above this are dropped. It is clamped
    ''' to 0–9, and as a Short it only holds whole numbers.
    ''' </summary>
    Private SOR As Short ' Valeur maximale du score SOR (Strand Odds Ratio)
    ''' <summary>
    ''' One entry per CHR line, in file order from index 1; index 0 stays empty. Run_Procs_Click
    ''' moves to the next entry each time the VCF chromosome name changes, so entries are matched by
    ''' order, not by name.
    ''' </summary>
    Public Pl_Cf() As Pl_Chr
    Private Modif As Boolean ' vrai si une modification dans les parametres du cacls SNP
    ''' <summary>
    ''' Header text of the plc file, one line per CrLf. It is written to the log, inserted before
    ''' #CHROM in the output and shown by Info_Stats_Click.
    ''' </summary>
    Private CT As String ' Character String containing parameter information
    ''' <summary>
    ''' File number of the plc file while Read_PLC runs.
    ''' </summary>
    Private NF As Integer
    ''' <summary>
    ''' Accession names that the plc header lists as excluded, stored from index 1 with index 0
    ''' empty. Read_PLC marks each matching accession with Ind2 = 2.
    ''' </summary>
    Private Exc_Acc() As String

    ''' <summary>
    ''' One accession's ploidy from a change position onward: N is its index in UName and Pl the new
    ''' ploidy.
    ''' </summary>
    Public Structure Acc_Mod
        Dim N As Integer
        Dim Pl As Byte
    End Structure
    ''' <summary>
    ''' A position where one or more accessions change ploidy. Pls(0) is an empty slot and real
    ''' entries start at 1, which is where the loop in Run_Procs_Click starts.
    ''' </summary>
    Public Structure Mods
        Dim Pos As Long
        Dim Pls() As Acc_Mod
    End Structure
    ''' <summary>
    ''' One ploidy change as written on an Acc line: from position PD onward the ploidy is Pl.
    ''' </summary>
    Public Structure Pl_Mod
        Dim PD As Long
        Dim Pl As Byte
    End Structure
    ''' <summary>
    ''' One accession on one chromosome: its name, its ploidy from the start of the chromosome, and
    ''' its own change list stored from index 0.
    ''' </summary>
    Public Structure Pl_Acc
        Dim NA As String
        Dim Pl As Byte
        Dim Md() As Pl_Mod
    End Structure
    ''' <summary>
    ''' Ac is indexed by the accession's UName index (1 to UNb), not by Acc-line order. Md holds the
    ''' distinct change positions from index 1, in the order first met, with Md(0) as a placeholder.
    ''' </summary>
    Public Structure Pl_Chr
        Dim N As String         ' Chromosome name
        Dim PD As Long      ' Modification Start Position (0 if unknown or unmodified)
        ''' <summary>
        ''' PD and PF are the fourth and fifth tab fields of the CHR line.
        ''' </summary>
        Dim PF As Long
        Dim Ac() As Pl_Acc
        Dim Md() As Mods
    End Structure
    Private OChr() As Short
    Private OUn() As Short
    ''' <summary>
    ''' Row object reused while change positions are loaded into LST for sorting.
    ''' </summary>
    Private MyIt As ListViewItem


    ''' <summary>
    ''' Orders ListView rows by one column read as a Decimal, so positions sort numerically (20
    ''' before 100), which a text sort would not do. Run_Procs_Click uses it to order ploidy change
    ''' positions.
    ''' </summary>
    Public Class ListViewItemComparerNA
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' CDec throws when a cell is not numeric. Run_Procs_Click builds the sorted list under
            ' On Error Resume Next.
            Return CDec(CType(x, ListViewItem).SubItems(col).Text).CompareTo(CDec(CType(y, ListViewItem).SubItems(col).Text))
        End Function
    End Class
    ''' <summary>
    ''' Ranks one accession's allele depths, drops weak minor alleles and returns the survivors
    ''' sorted. On return, ADN holds the kept depths in descending order and Ord the original allele
    ''' index of each rank. ADNS holds the depths in allele order, with dropped ones zeroed; NbA is
    ''' the kept allele count and ADL their total depth. Max only needs to be at least the largest
    ''' depth: if it is larger, the first pass records nothing and just finds the true maximum.
    ''' </summary>
    Private Sub Tri_All(ByRef ADN() As Integer, ByRef ADNS() As Integer, _
                        ByVal Max As Integer, ByRef Ord() As Short, _
                        ByRef NbA As Byte, ByRef ADL As Integer)
        ' Tri du tableau AD en alleles prouve que tri recursif ne fonctionne pas
        ' Calcul de Minor AD
        Dim xADN() As Integer
        Dim c1, i, j, Stop_A, valmax, NbA_O As Integer
        ' Each pass records every index whose depth equals Max, with ties in index order, and
        ' finds the next lower value for the next pass; Stop_A holds the previous pass's value.
        ' Example: depths (5,20,5) give Ord = (1,0,2).
        Stop_A = 100000000
        valmax = -1000
        c1 = 0
        ' Keeps the allele count from before trimming, for sizing ADNS.
        NbA_O = NbA
        Do While c1 < NbA
            For i = 0 To NbA - 1
                If ADN(i) < Stop_A And ADN(i) = Max Then
                    Ord(c1) = CShort(i)
                    c1 = c1 + 1
                ElseIf ADN(i) < Max And ADN(i) > valmax Then
                    ' Calcul du minor AD actuel
                    valmax = ADN(i)
                End If
            Next i
            ' A valmax left at the -1000 sentinel means no lower value remains; the loop still
            ' ends because c1 has reached NbA by then.
            Stop_A = Max
            Max = valmax
            valmax = -1000
        Loop
        '  Réduction des valeurs ADs minoritaires
        For j = UBound(ADN) To 1 Step -1
            ' Walks the ranks from the smallest up, dropping any zero depth or any depth under AF
            ' percent of the running total. UBound(ADN) is the count minus one as called. ADL
            ' shrinks as alleles go, and the first allele that passes stops the walk, so rank 0 is
            ' never dropped and ADL stays above zero. Example: depths (30,2,0) with AF = 10: rank
            ' 2 is zero and goes, then 2/32*100 = 6.25 goes too, leaving NbA = 1 and ADL = 30.
            If ADN(Ord(j)) = 0 Or (CDbl(ADN(Ord(j))) / ADL * 100 < AF) Then
                ADL = ADL - ADN(Ord(j))
                ADN(Ord(j)) = 0
                NbA -= 1
            Else : Exit For
            End If
        Next j
        ' Sauvegarde du tableau non trié en sortie
        ReDim ADNS(NbA_O - 1)
        ' Allele order is kept here so the caller can tell which allele indexes survived.
        For j = 0 To NbA_O - 1
            ADNS(j) = ADN(j)
        Next j
        ' Sauvegarde du tableau trié dans xADN
        ReDim xADN(NbA - 1)
        ' Only the first NbA ranks are copied, so trimmed alleles vanish from ADN. Because ADN is
        ' ByRef, the caller's array is replaced.
        For j = 0 To NbA - 1
            xADN(j) = ADN(Ord(j))
        Next j
        ' recopie de xADN dans ADN
        ADN = xADN
    End Sub
    ''' <summary>
    ''' Loads a ploidy configuration file into the form and into Pl_Cf. Retour comes back 0 on
    ''' success, 1 when any runtime error occurs while reading (reported as a wrong format), and 2
    ''' when the header's accession total differs from UNb. The ## header sets filter controls and
    ''' fields and is collected into CT. The body after it holds CHR lines, each followed by the Acc
    ''' lines of that chromosome.
    ''' </summary>
    Private Sub Read_PLC(ByRef Retour As Integer)
        ' read plody configuration file
        Dim T_St() As String   ' tableau de stockage des informations trouvees dans le fichier Plc
        Dim Li As String, N_St As Integer ' Ligne lue dans le fichier plc et nombre de positions de modification
        Dim FRead As Boolean        ' fin ou non lecture fichier
        Dim Fin As Boolean
        Dim NpP As Integer
        Dim NPD As Long
        Dim ADPos As Integer
        FRead = True
        ' Exc_Acc always exists after this line, with index 0 empty, even when the header has no
        ' exclusion list.
        ReDim Exc_Acc(0)
        NF = FreeFile() ' variable de lecture du fichier
        FileOpen(NF, Repert2 & "\" & Fich2, OpenMode.Input)
        ' Starts at 1 so any error caught by the handler below is reported as a format error; only
        ' a complete read sets it to 0.
        Retour = 1
        Di = True
        CT = ""
        ' The handler is set after FileOpen, so a failure to open the file does not reach L1.
        On Error GoTo L1
        Li = LineInput(NF)
        ' Without a leading ## line no header is parsed, and the line just read is not treated as
        ' a body record either.
        If Strings.Left(Li, 2) = "##" Then
            CT = Li & vbCrLf
            ' Each recognised section title consumes its fixed follow-up lines, and any other line
            ' is just appended to CT. The loop stops at the ploidy description title or at end of
            ' file.
            Do While Not EOF(NF)
                Li = LineInput(NF)
                ' The title must be followed by exactly four lines, in the order nuclear,
                ' chloroplast, mitochondrial, chrUn_random. A checkbox changes only when its
                ' keyword is on the expected line, and is checked when that line also says kept.
                If Strings.Left(Li, 38) = "## - Chromosome selection if present:" Then
                    CT &= Li & vbCrLf
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    If InStr(Li, "Nuclear") > 0 Then
                        If InStr(Li, "kept") > 0 Then
                            Incl_chr.Checked() = True
                        Else
                            Incl_chr.Checked() = False
                        End If
                    End If
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    If InStr(Li, "Chloro") > 0 Then
                        If InStr(Li, "kept") > 0 Then
                            Incl_Chloro.Checked() = True
                        Else
                            Incl_Chloro.Checked() = False
                        End If
                    End If
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    If InStr(Li, "Mito") > 0 Then
                        If InStr(Li, "kept") > 0 Then
                            Incl_Mito.Checked() = True
                        Else
                            Incl_Mito.Checked() = False
                        End If
                    End If
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    If InStr(Li, "chrUn_random") > 0 Then
                        If InStr(Li, "kept") > 0 Then
                            Incl_0.Checked() = True
                        Else
                            Incl_0.Checked() = False
                        End If
                    End If
                ElseIf Strings.Left(Li, 17) = "## - Accessions:" Then
                    Dim T1() As String
                    CT &= Li & vbCrLf
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    ' Either all accessions are kept, with the count in the third tab field, or
                    ' the line reads "count accessions kept on total" and the Replace turns it
                    ' into tab fields. For example, "##<tab>12 accessions kept on 15" gives 12
                    ' kept out of 15.
                    If InStr(Li, "All accessions kept on:") Then
                        T1 = Split(Li, vbTab)
                        NInd_Sel = CInt(T1(2))
                    Else
                        Li = Replace(Li, " accessions kept on ", vbTab)
                        T1 = Split(Li, vbTab)
                        NInd_Sel = CInt(T1(1))
                        UNb1 = CInt(T1(2))
                        ' The total must match the VCF read in Input_File_Click, otherwise reading
                        ' stops with Retour = 2.
                        If UNb1 <> DraveNia.Déclarations.UNb Then
                            Retour = 2
                            GoTo L1
                        End If
                        ' One line is skipped. The next line holds the excluded names as tab
                        ' fields after a leading field that is ignored.
                        Li = LineInput(NF)
                        CT &= Li & vbCrLf
                        Li = LineInput(NF)
                        CT &= Li & vbCrLf
                        T1 = Split(Li, vbTab)
                        ReDim Exc_Acc(UBound(T1))
                        For NpP = 1 To UBound(T1)
                            Exc_Acc(NpP) = T1(NpP)
                        Next NpP
                    End If

                ElseIf Strings.Left(Li, 45) = "## - Validation of alleles for an accession:" Then
                    CT &= Li & vbCrLf
                    Dim T1() As String
                    Li = LineInput(NF)
                    ' Both lines of this section are optional and are tested in order. A line read
                    ' here that matches neither prefix is dropped: it is not added to CT and not
                    ' checked as a section title.
                    If Strings.Left(Li, 50) = ("## " & Chr(9) & "Only alleles with relative depth greater than:") Then
                        CT &= Li & vbCrLf
                        ' Split with no arguments breaks on whitespace, and the value is token
                        ' index 9; Ni_MAll and Ni_M are read the same way.
                        T1 = Li.Split()
                        AF = T1(9)
                        Al_Nb_Elim.Text() = CStr(AF)
                        Li = LineInput(NF)
                    End If
                    If Strings.Left(Li, 39) = ("## " & Chr(9) & "Allele kept if present at least in:") Then
                        CT &= Li & vbCrLf
                        T1 = Li.Split()
                        Ni_MAll = CLng(T1(9))
                    End If
                ElseIf Strings.Left(Li, 19) = "## - Site Filters:" Then
                    CT &= Li & vbCrLf
                    ' All four filters are unchecked first, then switched back on by the lines
                    ' present. The inner loop only ends on the MQ line, so that line must follow;
                    ' otherwise LineInput runs past end of file and the file is reported as a
                    ' wrong format.
                    F_QD.Checked = False
                    F_FS.Checked = False
                    F_SOR.Checked = False
                    F_MQ.Checked = False
                    Fin = False
                    Do While Fin = False
                        Li = LineInput(NF)
                        CT &= Li & vbCrLf
                        ' Each value is what remains once the fixed wording around it is removed,
                        ' and it must convert to a Short. If the trailing wording differs, the
                        ' leftover text fails CShort and the file is reported as a wrong format.
                        If InStr(Li, "## - Sites with QD value less than ", CompareMethod.Text) > 0 Then
                            F_QD.Checked = True
                            Li = Replace(Li, "## - Sites with QD value less than ", "")
                            Li = Replace(Li, " are excluded (If QD values available)", "")
                            QD = CShort(Li)
                            V_QD.Text() = CStr(QD)
                        ElseIf InStr(Li, "## - Sites with FS value grater than ", CompareMethod.Text) > 0 Then
                            F_FS.Checked = True
                            Li = Replace(Li, "## - Sites with FS value grater than ", "")
                            Li = Replace(Li, " are excluded (If FS values available)", "")
                            FS = CShort(Li)
                            V_FS.Text() = CStr(FS)
                        ElseIf InStr(Li, "## - Sites with SOR value grater than", CompareMethod.Text) > 0 Then
                            F_SOR.Checked = True
                            Li = Replace(Li, "## - Sites with SOR value grater than", "")
                            Li = Replace(Li, " are excluded (If SOR values available)", "")
                            SOR = CShort(Li)
                            V_SOR.Text() = CStr(SOR)
                        ElseIf InStr(Li, "## - Sites with MQ value grater less ", CompareMethod.Text) > 0 Then
                            F_MQ.Checked = True
                            Li = Replace(Li, "## - Sites with MQ value grater less ", "")
                            Li = Replace(Li, " are excluded (If MQ values available)", "")
                            MQ = CShort(Li)
                            V_MQ.Text() = CStr(MQ)
                            Fin = True
                        End If
                    Loop
                ElseIf Strings.Left(Li, 25) = "## - Mono allelic sites:" Then
                    CT &= Li & vbCrLf
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    ' Checked only when the line after the title contains excluded.
                    If InStr(Li, "excluded") > 0 Then Excl_Mono_sites.Checked() = True Else Excl_Mono_sites.Checked() = False
                ElseIf Strings.Left(Li, 20) = "## - Depth Filters:" Then
                    Dim T1() As String
                    CT &= Li & vbCrLf
                    Li = LineInput(NF) : CT &= Li & vbCrLf
                    T1 = Split(Li, vbTab)
                    ' The low and then the high limit are the third tab field of the next two
                    ' lines, with None meaning off. Setting each checkbox fires its CheckedChanged
                    ' handler, which enables or disables the text box; for None the box ends up
                    ' disabled and showing 0.
                    If T1(2) = "None" Then
                        SI = 0
                        T_Si = False
                        CBox_Low_Deep.Checked = False
                    Else
                        SI = CLng(T1(2))
                        T_Si = True
                        CBox_Low_Deep.Checked = True
                    End If
                    Low_Deep.Text = CStr(SI)
                    Li = LineInput(NF) : CT &= Li & vbCrLf
                    T1 = Split(Li, vbTab)
                    If T1(2) = "None" Then
                        SS = 0
                        T_Ss = False
                        CBox_High_Deep.Checked = False
                    Else
                        SS = CLng(T1(2))
                        T_Ss = True
                        CBox_High_Deep.Checked = True
                    End If
                    High_Deep.Text = CStr(SS)
                ElseIf Strings.Left(Li, 26) = "## - Multi allelic sites:" Then
                    CT &= Li & vbCrLf
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    ' The three choices match what Run_Procs_Click applies: keep every site, drop
                    ' the accessions that have a third allele, or drop sites that carry more than
                    ' two alleles overall.
                    If InStr(Li, "All sites are kept") > 0 Then
                        Di = False
                        ADPos += 2
                        M_All_All.Checked = True
                    ElseIf InStr(Li, "Exclude, for an accession,") > 0 Then
                        M_All_Local.Checked = True
                    ElseIf InStr(Li, "Exlude for all selected accessions") > 0 Then
                        M_All_Global.Checked = True
                    End If
                ElseIf Strings.Left(Li, 37) = "## " & Chr(9) & "Sites kept if present at least in" Then
                    CT &= Li & vbCrLf
                    Dim T1() As String
                    T1 = Li.Split()
                    Ni_M = CLng(T1(9))
                ElseIf Strings.Left(Li, 30) = "## - Window parameters values:" Then       ' Stats Structure
                    CT &= Li & vbCrLf
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    If InStr(Li, "kb") <> 0 Then W_Type = "kB" Else W_Type = "SNP"
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    Dim T1() As String
                    T1 = Split(Li, Chr(9))
                    W_Len = CLng(T1(2))
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                    Li = LineInput(NF)
                    CT &= Li & vbCrLf
                ElseIf Li = "## Ploidy configuration description:" Then
                    Exit Do
                Else
                    CT &= Li & vbCrLf
                End If
            Loop
        End If
        ' In the body, a CHR line opens a chromosome entry in Pl_Cf, and each following Acc line
        ' stores one accession's ploidy and change positions in it. IdInv is sized once here and
        ' reused by every block.
        NbChr = 0 ' NCr : No of the chromosome
        NInd_Sel = 0 ' Number of selected accession in vcf file
        ReDim Pl_Cf(NbChr) : ReDim IdInv(DraveNia.Déclarations.UNb)
        Do While Not EOF(NF)        ' Read on plc file
            Li = LineInput(NF)
            T_St = Split(Li, vbTab)
            If T_St(0) = "CHR" Then         ' CHR field of plc file
                NbChr += 1 : ReDim Preserve Pl_Cf(NbChr)
                With Pl_Cf(NbChr)
                    ' Tab fields: 2 is the chromosome name, and 3 and 4 are the start and end
                    ' positions, converted to Long on assignment.
                    .N = T_St(2) : .PD = T_St(3) : .PF = T_St(4)
                    NInd_Sel = 0
                    N_St = 0
                    ReDim .Ac(DraveNia.Déclarations.UNb)
                    ' Md starts with only the empty slot 0; change positions are appended from
                    ' index 1.
                    ReDim .Md(N_St)
                End With
            ElseIf T_St(0) = "Acc" Then     ' Accession field
                NInd_Sel += 1
                With Pl_Cf(NbChr)
                    ' The accession is found by name among the VCF names (case ignored), and its
                    ' data is stored at that UName index.
                    For ADPos = 1 To DraveNia.Déclarations.UNb
                        If UName(ADPos) = T_St(2) Then IdInv(NInd_Sel) = ADPos : Exit For
                    Next ADPos
                    With .Ac(IdInv(NInd_Sel))
                        .NA = T_St(2)
                        .Pl = CByte(T_St(3))
                        ' The fields after the ploidy come in pairs of position and new ploidy. An
                        ' Acc line with UBound 7 gives NPD = 2 changes, taken from fields 4–5 and
                        ' 6–7.
                        NPD = ((UBound(T_St) - 3) / 2)
                        If NPD > 0 Then
                            ReDim .Md(NPD - 1)
                            For ADPos = 4 To UBound(T_St) Step 2
                                NpP = (ADPos - 4) / 2
                                .Md(NpP).PD = CLng(T_St(ADPos))
                                .Md(NpP).Pl = CByte(T_St(ADPos + 1))
                                ' Searches the change positions already stored for this
                                ' chromosome. When the position is absent, the For leaves NPD at
                                ' N_St + 1, which equals the new N_St after the increment, so NPD
                                ' points at this position's entry either way. With two positions
                                ' stored, a new one ends at 3 and becomes Md(3).
                                For NPD = 1 To N_St
                                    If .Md(NpP).PD = Pl_Cf(NbChr).Md(NPD).Pos Then Exit For
                                Next NPD
                                If NPD > N_St Or NPD = 0 Then
                                    N_St += 1
                                    ReDim Preserve Pl_Cf(NbChr).Md(N_St)
                                    ' Pls gets an empty slot 0 so accession entries start at 1.
                                    ReDim Preserve Pl_Cf(NbChr).Md(N_St).Pls(0)
                                    Pl_Cf(NbChr).Md(N_St).Pos = .Md(NpP).PD
                                    If NPD = 0 Then NPD = N_St
                                End If
                                Dim N_U As Integer
                                ' Appends this accession and its new ploidy to the list of
                                ' accessions that change at this position.
                                N_U = UBound(Pl_Cf(NbChr).Md(NPD).Pls) + 1
                                ReDim Preserve Pl_Cf(NbChr).Md(NPD).Pls(N_U)
                                Pl_Cf(NbChr).Md(NPD).Pls(N_U).N = IdInv(NInd_Sel)
                                Pl_Cf(NbChr).Md(NPD).Pls(N_U).Pl = .Md(NpP).Pl
                            Next ADPos
                        End If
                    End With
                End With
            End If

        Loop
        ' Reached only when the whole file was read without error.
        Retour = 0
' L1 is reached on success, on any error, and from the accession-total check; the file is closed
' in every case.
L1:
        FileClose(NF)
        If Retour = 0 Then
            ' Fin de la lecture du fichier de ploidie
            For ADPos = 1 To DraveNia.Déclarations.UNb
                For NpP = 1 To DraveNia.Déclarations.UNb
                    If DraveNia.Déclarations.UName(ADPos) = Pl_Cf(1).Ac(NpP).NA Then
                        DraveNia.Déclarations.T_I_Sin.Ind2(ADPos) = 1
                        Exit For
                    End If
                Next NpP
            Next ADPos
            If Not IsNothing(Exc_Acc) Then
                For ADPos = 1 To DraveNia.Déclarations.UNb
                    For NpP = 1 To UBound(Exc_Acc)
                        If DraveNia.Déclarations.UName(ADPos) = Exc_Acc(NpP) Then
                            DraveNia.Déclarations.T_I_Sin.Ind2(ADPos) = 2
                            Exit For
                        End If
                    Next NpP
                Next ADPos
            End If
            ' Combo items are the numbers from 1 upward, so the index is the value minus one: Ni_M
            ' = 3 selects index 2.
            Unit_Percent.SelectedIndex = Ni_M - 1
            Allel_Percent.SelectedIndex = Ni_MAll - 1
            Init = False
            ' Enregistrement de la selection des individus pour les retours en arriere
            DraveNia.Procedures_Générales.Copy_Sel_I(T_I_Sin_L, DraveNia.Déclarations.T_I_Sin)
            Sel_ACC.Enabled = True
            ' NInd_Sel here is the Acc count of the last CHR block.
            Ind_Sel.Text = CStr(NInd_Sel) + "/" + CStr(DraveNia.Déclarations.UNb)
            GB_Run.Enabled = True
            Exit Sub
        ElseIf Retour = 1 Then
            ' Err().Description adds the runtime error text that led to L1. The Retour = 2 path
            ' reaches L1 by GoTo, without an error.
            DraveNia.Déclarations.Title = "File error !"
            DraveNia.Déclarations.Msg = "Selected file is not at the right format" & vbCrLf
            DraveNia.Déclarations.Msg &= "Please select another file..." & vbCrLf
            DraveNia.Déclarations.Msg = DraveNia.Déclarations.Msg & Err().Description & vbCrLf
        ElseIf Retour = 2 Then
            DraveNia.Déclarations.Title = "File error !"
            DraveNia.Déclarations.Msg = "Wrong unit number in ploidy configuration file !" & vbCrLf
            DraveNia.Déclarations.Msg &= "Please select another file..." & vbCrLf
            DraveNia.Déclarations.Msg = DraveNia.Déclarations.Msg & Err().Description & vbCrLf
        End If

        DraveNia.Déclarations.DgDef = MsgBoxStyle.Critical + MsgBoxStyle.OkOnly
        DraveNia.Déclarations.Response = MsgBox(DraveNia.Déclarations.Msg, DraveNia.Déclarations.DgDef, DraveNia.Déclarations.Title)

    End Sub
    ''' <summary>
    ''' Runs the genotype calling. After checking the depth limits, it reads the filter values from
    ''' the controls and appends a run description plus CT to a log file. It copies the input's ##
    ''' lines to the output, with the same description inserted before #CHROM, and then processes
    ''' each record. Chloroplast, mitochondrial and chrUn_random records are only counted and never
    ''' written. Other records are filtered, genotyped when they pass, and written with a GT field:
    ''' all of them, or only the passing ones when Valid_Only is checked.
    ''' </summary>
    Private Sub Run_Procs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_Procs.Click
        ' Run SNP calling procedure
        Dim Line_Info, TA_2, TA(), AD_TS() As String
        Dim TF_S(), T3(), AD_S() As String
        Dim T_Items() As String
        Dim i As Long
        Dim NbP As Byte
        Dim AD_T(), AD_N, AD_TF() As Integer
        Dim ADP(,), ADP_W(,), NAl_R(,) As Integer
        Dim AD_R() As Single
        ' max is never reset, so it holds the largest depth seen so far in the run; Tri_All only
        ' needs a value at least as large as the accession's own maximum.
        Dim max, CHR_S, N_Acc As Integer
        Dim ADPos, NbA, AGt, NAC As Integer
        Dim Q As Byte
        Dim Q_FS, Q_SOR, Q_MQ, Q_QD As Boolean
        Dim Line As String
        Dim Ty_W_Index, Di As Boolean
        Dim IncAl_R() As Byte
        Dim Ord_Al() As Short
        Dim ICr() As Integer
        Dim ICr_W As Integer
        Dim NF, Num_Fich As Integer
        Dim SNP_Err, SNP_Count As Long
        Dim Dbs As System.DateTime
        Dim Dbe As System.DateTime
        Dim StrP() As String
        ' Test des parametres filters
        Dbs = TimeOfDay
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        ReDim IncAl_R(Déclarations.UNb)
        ReDim AD_R(Déclarations.UNb)
        If M_All_All.Checked Then Di = False Else Di = True
        Suite = True
        SI = 0 : SS = 0
        T_Si = CBox_Low_Deep.Checked
        T_Ss = CBox_High_Deep.Checked
        ' A low limit needs a value, and a high limit needs a nonzero value. With both on, low
        ' must be strictly below high, so SI = SS = 10 aborts the run.
        If T_Si = True Then
            If Low_Deep.Text = "" Then Suite = False Else SI = CInt(Low_Deep.Text)
        End If
        If T_Ss = True Then
            If High_Deep.Text = "" Then
                Suite = False
            Else
                SS = CInt(High_Deep.Text)
                If SS = 0 Then Suite = False
            End If
        End If
        If T_Si And T_Ss Then
            If SI >= SS Then Suite = False
        End If
        If Suite = False Then
            DraveNia.Déclarations.Title = "Procedure aborted !"
            DraveNia.Déclarations.Msg = "Parameters error on 'Depth Filters" & vbCrLf
            DraveNia.Déclarations.Msg &= "Please, modify values..." & vbCrLf
            DraveNia.Déclarations.DgDef = MsgBoxStyle.Critical + MsgBoxStyle.OkOnly
            DraveNia.Déclarations.Response = MsgBox(DraveNia.Déclarations.Msg, DraveNia.Déclarations.DgDef, DraveNia.Déclarations.Title)
            TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default
            TELLAVEL_Main.PB1.Visible = False
            Exit Sub
        End If
        ' Lecture des parametres
        AF = CShort(Al_Nb_Elim.Text)
        ' Each of these boxes must hold a number for the conversions to succeed; the KeyPress
        ' handlers only let digits in.
        FS = CShort(V_FS.Text)
        MQ = CShort(V_MQ.Text)
        QD = CShort(V_QD.Text)
        SOR = CShort(V_SOR.Text)
        Ni_M = CLng(Unit_Percent.SelectedItem)

        ' Creation du fichier log
        FichLog = Mid(Fich1, 1, InStr(Fich1, ".") - 1) & Mid(Fich1, InStr(Fich1, ".") + 1) & ".log"
        Num_Fich = FreeFile()
        ' The log name is Fich1 with its first dot removed, plus .log: sample.vcf gives
        ' samplevcf.log. Fich1 must contain a dot, otherwise Mid gets a negative length and
        ' throws.
        FileOpen(Num_Fich, Repert1 & "\" & FichLog, OpenMode.Append)
        Line_Info = "## " & DateString & " - " & TimeString & vbCrLf
        Line_Info &= "## SNP calling on file:" & Fich1 & vbCrLf
        Line_Info &= "## with configuration file: " & Fich2 & vbCrLf
        Line_Info &= "## saved in file: " & Fich3 & vbCrLf
        Line_Info &= "## All previous genotype will be cleared !" & vbCrLf
        If GT_Only.Checked Then Line_Info &= "## Only All genotype information are recorded in the file !" & vbCrLf
        ' The run description goes in front of CT; both go to the log and, below, into the output
        ' header.
        Dim CT_Run As String = Line_Info & CT
        ' Each run is appended after a dashed separator, so the log keeps every run.
        Print(Num_Fich, StrDup(50, "-") & vbCrLf)
        Print(Num_Fich, CT_Run)
        FileClose(Num_Fich)
        Dim SNP_C, SNP_W As Long
        Dim NomChr As String
        Dim NbChr As Short
        SNP_C = 0 : SNP_W = 0 : SNP_Err = 0 : SNP_Count = 0
        NomChr = ""
        NbChr = 0 : CHR_S = -1
        Dim PlCPos As Boolean
        Dim FV As Integer
        ' The output file is opened for Output, so an existing file of that name is overwritten.
        NF = FreeFile()
        ' Creation du TDB de sorti
        FileOpen(NF, Repert3 & "\" & Fich3, OpenMode.Output)
        Num_Fich = FreeFile()
        FileOpen(Num_Fich, Repert1 & "\" & Fich1, OpenMode.Input)
        ' Lecture des entêtes

        ReDim ADP(Déclarations.UNb, 0)
        ReDim ADP_W(Déclarations.UNb, 2)
        ReDim Ord_Al(0)
        ' Header pass: ## lines are copied unchanged, and other lines before #CHROM are dropped.
        ' At #CHROM the run description, which already ends in CrLf, is printed just before the
        ' column line, and data reading starts after it.
        Do While Not EOF(Num_Fich)
            Line = LineInput(Num_Fich)
            If Strings.Left(Line, 2) = "##" Then
                PrintLine(NF, Line)
            ElseIf Strings.Left(Line, 6) = "#CHROM" Then
                Print(NF, CT_Run)
                PrintLine(NF, Line)
                Exit Do
            End If
        Loop
        ReDim ICr(0)
        ' SNP_C counts every record read and SNP_Count every record written. SNP_W adds one per
        ' rejection reason, so one record can add several.
        Do While Not EOF(Num_Fich)
            Line = LineInput(Num_Fich)
            SNP_C += 1
            ' PlCPos is set here for each record: True only for records starting with "CHR" (case
            ' ignored). chrUn_random also starts with CHR, so the tests below must stay after this one.
            PlCPos = (UCase(Strings.Left(Line, 3)) = "CHR")
            If UCase(Strings.Left(Line, 6)) = "CHLORO" Then
                SNP_W += 1
                PlCPos = False
            ElseIf UCase(Strings.Left(Line, 4)) = "MITO" Then
                SNP_W += 1
                PlCPos = False
            ElseIf UCase(Strings.Left(Line, 12)) = "CHRUN_RANDOM" Then
                SNP_W += 1
                PlCPos = False
            Else
                ' Examen de la presence des champs minimums requis et extraction des indexes
                T_Items = Split(Line, vbTab)
                ' Columns: 0 chromosome, 1 position, 3 REF, 4 ALT, 7 INFO, 8 FORMAT, then one
                ' column per accession in UName order, so accession NAC is column NAC + 8.
                TA = Split(T_Items(8), ":")
                AGt = -1
                FV = -1
                AD_N = -1
                ' Position of AD among the FORMAT keys, or -1 when absent; the single-key branch
                ' gives the same result as the loop.
                If UBound(TA) = 0 Then
                    If TA(0) = "AD" Then AD_N = 0
                Else
                    For i = 0 To UBound(TA)
                        If TA(CInt(i)) = "AD" Then
                            AD_N = CInt(i)
                            Exit For
                        End If
                    Next i
                End If
                ' Position of GT, or -1 when absent; -1 later makes the writer insert a GT key at
                ' the front.
                If UBound(TA) = 0 Then
                    If TA(0) = "GT" Then AGt = 0
                Else
                    For i = 0 To UBound(TA)
                        If TA(CInt(i)) = "GT" Then
                            AGt = CInt(i)
                            Exit For
                        End If
                    Next i
                End If
                ' Without AD no depth can be read, so the record is not genotyped.
                If AD_N = -1 Then
                    SNP_W += 1 : PlCPos = False
                End If
                For i = 0 To UBound(TA)
                    If TA(CInt(i)) = "GQ" Then
                        FV = CInt(i)
                        Ty_W_Index = True
                        Exit For
                    End If
                Next i
                If AD_N = -1 Then
                    SNP_W += 1 : PlCPos = False
                End If
                ' Variables de base
                ReDim AD_S(Déclarations.UNb)
                ' Every accession starts as ".", which is what gets written for unselected,
                ' filtered or ungenotyped accessions.
                For NAC = 1 To DraveNia.Déclarations.UNb
                    AD_S(NAC) = "."
                Next NAC
                If PlCPos Then
                    ' Examen des champs Filter si necessaire
                    ' Recherche les indexes des champs utiles pour les filtres (Filtres dispo sous R
                    Dim QD_Is, SOR_Is, FS_Is, MQ_Is As Short, TA_F() As String, D_V As Double
                    QD_Is = -1 : FS_Is = -1 : SOR_Is = -1 : MQ_Is = -1
                    ' INFO entries are matched by name prefix and the first match wins, so any key
                    ' beginning with MQ qualifies for the MQ filter. A key that is missing leaves
                    ' its filter unapplied for that record.
                    TA_F = Split(T_Items(7), ";")
                    For i = 0 To UBound(TA_F)
                        If Strings.Left(TA_F(CInt(i)), 2) = "QD" Then
                            QD_Is = CShort(i) : Q_QD = True
                            Exit For
                        End If
                    Next i
                    For i = 0 To UBound(TA_F)
                        If Strings.Left(TA_F(CInt(i)), 2) = "FS" Then
                            FS_Is = CShort(i) : Q_FS = True
                            Exit For
                        End If
                    Next i
                    For i = 0 To UBound(TA_F)
                        If Strings.Left(TA_F(CInt(i)), 3) = "SOR" Then
                            SOR_Is = CShort(i) : Q_SOR = True
                            Exit For
                        End If
                    Next i
                    For i = 0 To UBound(TA_F)
                        If Strings.Left(TA_F(CInt(i)), 2) = "MQ" Then
                            MQ_Is = CShort(i) : Q_MQ = True
                            Exit For
                        End If
                    Next i
                    ' Lecture du fichier plc
                    TA_2 = T_Items(3)
                    T3 = Split(T_Items(4), ",")
                    ' Allele count at the site is REF plus each comma-separated ALT, so ALT A,T
                    ' gives Q = 3. Q sizes ADP and NAl_R.
                    Q = CByte(UBound(T3) + 2)
                    ' A new chromosome name moves to the next Pl_Cf entry and reloads each
                    ' selected accession's starting ploidy into IncAl_R. Only records that reach
                    ' this point are seen, so excluded records and records without AD do not move
                    ' it.
                    If NomChr <> T_Items(0) Then
                        NbChr += 1 : CHR_S = CHR_S + 1 : NomChr = T_Items(0)
                        ReDim IncAl_R(Déclarations.UNb)
                        With Pl_Cf(NbChr)
                            For ADPos = 1 To Déclarations.UNb
                                If Déclarations.T_I_Sin.Ind2(ADPos) = 1 Then
                                    IncAl_R(ADPos) = .Ac(ADPos).Pl
                                End If
                            Next ADPos
                            ' Md(0) is a placeholder, so a chromosome has change positions only
                            ' when UBound is above 0.
                            If UBound(Pl_Cf(NbChr).Md) > 0 Then
                                ' To sort the change positions, they are loaded into LST with the
                                ' numeric comparer, and their Md indexes are read back in sorted
                                ' order, so ICr(k) is the Md index of the k-th smallest position.
                                ' Errors while building the list are ignored until On Error GoTo
                                ' 0.
                                ReDim ICr(UBound(Pl_Cf(NbChr).Md))
                                ' Tri de PlCh_Md par Position
                                On Error Resume Next
                                With LST
                                    .Items.Clear()
                                    .View = View.Details
                                    .FullRowSelect = True
                                    .GridLines = True
                                    .Columns.Add("#", 168, HorizontalAlignment.Left)
                                    .Columns.Add("#", 61, HorizontalAlignment.Right)
                                    .ListViewItemSorter = New ListViewItemComparerNA(0)
                                    .FullRowSelect = True
                                    For i = 1 To UBound(Pl_Cf(NbChr).Md)
                                        MyIt = New ListViewItem(CStr(Pl_Cf(NbChr).Md(CInt(i)).Pos))
                                        MyIt.SubItems.Add(CStr(i))
                                        .Items.Add(MyIt)
                                    Next i
                                    i = 1
                                    For Each MyIt In .Items
                                        ICr(CInt(i)) = CInt(MyIt.SubItems(1).Text)
                                        i += 1
                                    Next MyIt
                                End With
                                On Error GoTo 0
                                ' ICr_W points at the next change not yet applied; -1 means none
                                ' remain on this chromosome.
                                ICr_W = 1
                            Else
                                ICr_W = -1
                            End If
                        End With
                    End If
                    If ICr_W <> -1 Then
                        ' When the record position reaches the next change position, the new
                        ' ploidies of the accessions listed there are applied and the pointer
                        ' advances. At most one change position is applied per record, and a
                        ' ploidy lasts until a later change or the next chromosome.
                        If CInt(T_Items(1)) >= Pl_Cf(NbChr).Md(ICr(ICr_W)).Pos Then
                            With Pl_Cf(NbChr).Md(ICr(ICr_W))
                                For ADPos = 1 To UBound(Pl_Cf(NbChr).Md(ICr(ICr_W)).Pls)
                                    IncAl_R(.Pls(ADPos).N) = .Pls(ADPos).Pl
                                Next ADPos
                                ICr_W = ICr_W + 1
                                If ICr_W > UBound(ICr) Then ICr_W = -1
                            End With
                        End If
                    End If
                    ' Each filter compares the number after = with its threshold. With F_QD
                    ' checked and QD = 2, an entry QD=1.5 drops the site. Each failing filter adds
                    ' one to SNP_W.
                    If QD_Is <> -1 Then
                        TF_S = Split(TA_F(QD_Is), "=")
                        D_V = CDbl(TF_S(1))
                        If F_QD.Checked And (D_V < QD) Then
                            SNP_W += 1 : PlCPos = False
                        End If
                    End If
                    If FS_Is <> -1 Then
                        TF_S = Split(TA_F(FS_Is), "=")
                        D_V = CDbl(TF_S(1))
                        If F_FS.Checked And (D_V > FS) Then
                            SNP_W += 1 : PlCPos = False
                        End If
                    End If
                    If SOR_Is <> -1 Then
                        TF_S = Split(TA_F(SOR_Is), "=")
                        D_V = CDbl(TF_S(1))
                        If F_SOR.Checked And (D_V > SOR) Then
                            SNP_W += 1 : PlCPos = False
                        End If
                    End If
                    If MQ_Is <> -1 Then
                        TF_S = Split(TA_F(MQ_Is), "=")
                        D_V = CDbl(TF_S(1))
                        If F_MQ.Checked And (D_V < MQ) Then
                            SNP_W += 1 : PlCPos = False
                        End If
                    End If
                    ' Preparation des stats
                    If PlCPos Then
                        ' Per-site statistics. ADP(n,0) is accession n's total kept depth,
                        ' ADP(n,r) its r-th largest depth, and ADP(0,r) the number of accessions
                        ' with an r-th allele. ADP_W(n,1) and ADP_W(n,2) are the allele indexes (0
                        ' = REF) of n's two largest depths, and NAl_R(n,a) is 1 when n keeps
                        ' allele a-1.
                        ReDim AD_R(Déclarations.UNb)     ' AD_R = Normalized ADs
                        ReDim ADP(Déclarations.UNb, Q)
                        ReDim ADP_W(Déclarations.UNb, 2)
                        ReDim NAl_R(Déclarations.UNb, Q)   ' NAl_r = Nombre Individus ayant un nbre de base donné
                        For NAC = 1 To DraveNia.Déclarations.UNb
                            If Déclarations.T_I_Sin.Ind2(NAC) = 1 Then
                                AD_TS = Split(T_Items(NAC + 8), ":")
                                ' A sample column with fewer fields than the AD position, such as
                                ' a bare ./., gets no genotype.
                                If AD_N <= UBound(AD_TS) Then   ' Parfois certains individus sont manquants
                                    AD_TS = Split(AD_TS(CInt(AD_N)), ",")
                                    NbA = 0
                                    NbP = CByte(UBound(AD_TS))
                                    ReDim AD_T(NbP)
                                    ReDim Ord_Al(NbP)
                                    For ADPos = 0 To NbP
                                        ' A "." depth stays 0 from the ReDim and adds nothing to
                                        ' the total.
                                        If AD_TS(CInt(ADPos)) <> "." Then
                                            AD_T(CInt(ADPos)) = CInt(AD_TS(CInt(ADPos)))
                                            NbA += AD_T(CInt(ADPos))
                                            If AD_T(CInt(ADPos)) > max Then max = AD_T(CInt(ADPos))
                                        End If
                                    Next ADPos
                                    ' An accession with zero total depth is skipped. Here NbP is
                                    ' passed as the allele count and NbA as the total depth. After
                                    ' Tri_All they hold the kept count and the kept depth, and
                                    ' AD_T holds the kept depths in descending order.
                                    If NbA <> 0 Then
                                        NbP += 1
                                        ReDim AD_TF(0)
                                        ' Verification du filtre minimum des allelles
                                        Tri_All(AD_T, AD_TF, max, Ord_Al, NbP, NbA)

                                        ' Generation des Stats
                                        If T_Si Then If NbA < SI Then GoTo L_N
                                        ' With the low test above, the depth limits apply to the
                                        ' depth left after trimming. Jumping to L_N leaves ADP
                                        ' empty for this accession, so it gets no genotype and
                                        ' does not count towards Ni_M.
                                        If T_Ss Then If NbA > SS Then GoTo L_N
                                        ' Calcul de AD_Ratio
                                        If NbP = 1 Then
                                            AD_R(NAC) = 1
                                        Else
                                            ' The top depth's share of the top two: depths 40 and
                                            ' 10 give 0.8. With one kept allele it is set to 1
                                            ' above.
                                            AD_R(NAC) = CSng(AD_T(0) / (AD_T(0) + AD_T(1)))
                                        End If
                                        For ADPos = 0 To NbP - 1
                                            ADP(NAC, 0) += AD_T(CInt(ADPos))
                                            ADP(NAC, ADPos + 1) = AD_T(CInt(ADPos))
                                            ADP(0, ADPos + 1) += 1
                                        Next ADPos
                                        ADP_W(NAC, 1) = Ord_Al(0)
                                        ' A single AD value (no ALT) has no second allele.
                                        If NbP > 1 Then ADP_W(NAC, 2) = Ord_Al(1)
                                        ' AD_TF is in allele order, so NAl_R is indexed by allele
                                        ' index plus one.
                                        For ADPos = 1 To Q
                                            If ADPos <= AD_TF.Length AndAlso AD_TF(CInt(ADPos - 1)) > 0 Then NAl_R(NAC, ADPos) += 1
                                        Next ADPos
                                    End If
                                End If
                            End If
L_N:
                        Next NAC
                        ' NAl_R(0,a) counts the selected accessions that keep allele a-1;
                        ' NAl_R(0,0) then counts the alleles kept by at least one accession.
                        For NAC = 1 To Déclarations.UNb
                            If Déclarations.T_I_Sin.Ind2(NAC) = 1 Then
                                For ADPos = 1 To Q
                                    NAl_R(0, ADPos) += NAl_R(NAC, ADPos)
                                Next ADPos
                            End If
                        Next NAC
                        For ADPos = 1 To Q
                            If NAl_R(0, ADPos) > 0 Then NAl_R(0, 0) += 1
                        Next ADPos
                        ' Alleles carried by fewer than Ni_MAll accessions are removed from these
                        ' counts and from the allele total. For example, Q = 3 with allele counts
                        ' 5, 4 and 1 and Ni_MAll = 2 leaves an allele total of 2. Only the
                        ' site-level tests below see this; the depths used for genotypes are
                        ' unchanged.
                        If Ni_MAll > 1 Then
                            For ADPos = 1 To Q
                                If NAl_R(0, ADPos) < Ni_MAll Then
                                    For NAC = 1 To Déclarations.UNb
                                        NAl_R(0, ADPos) -= NAl_R(NAC, ADPos)
                                        NAl_R(NAC, ADPos) = 0
                                    Next NAC
                                    NAl_R(0, 0) -= 1
                                End If
                            Next ADPos
                        End If
                        ' Si choix exclusion des sites Mono alleliques
                        If Excl_Mono_sites.Checked Then
                            ' When mono-allelic sites are excluded, a site left with fewer than
                            ' two alleles overall is dropped.
                            If NAl_R(0, 0) < 2 Then
                                SNP_W += 1
                                PlCPos = False
                            End If
                        End If
                        ' Local choice, possible only when the site has more than two alleles. Any
                        ' selected accession whose third-ranked depth is nonzero loses all its
                        ' depths, so it gets no genotype and does not count towards Ni_M. The
                        ' allele counts are then rebuilt without it.
                        If M_All_Local.Checked Then
                            If Q > 2 Then
                                For NAC = 1 To DraveNia.Déclarations.UNb
                                    If Déclarations.T_I_Sin.Ind2(NAC) = 1 Then
                                        If ADP(NAC, 3) > 0 Then
                                            For ADPos = 1 To Q
                                                If ADP(NAC, ADPos) > 0 Then
                                                    ADP(0, ADPos) -= 1
                                                    ADP(NAC, 0) -= ADP(NAC, ADPos) : ADP(NAC, ADPos) = 0
                                                End If
                                                NAl_R(NAC, ADPos) = 0
                                            Next ADPos
                                        End If
                                    End If
                                Next NAC
                                For ADPos = 0 To Q
                                    NAl_R(0, ADPos) = 0
                                Next ADPos
                                For NAC = 1 To DraveNia.Déclarations.UNb
                                    If DraveNia.Déclarations.T_I_Sin.Ind2(NAC) = 1 Then
                                        For ADPos = 1 To Q
                                            NAl_R(0, ADPos) += NAl_R(NAC, ADPos)
                                        Next ADPos
                                    End If
                                Next NAC
                                For ADPos = 1 To Q
                                    If NAl_R(0, ADPos) > 0 Then
                                        NAl_R(0, 0) += 1
                                    End If
                                Next ADPos
                            End If
                        ElseIf M_All_Global.Checked Then
                            ' Global choice: a site whose allele total is above 2 is dropped.
                            If NAl_R(0, 0) > 2 Then SNP_W += 1 : PlCPos = False
                        End If
                        ' Calcul du nombre d'accessions avec plus d'une base
                        N_Acc = 0
                        ' N_Acc counts the selected accessions that still hold depth; a site needs
                        ' at least Ni_M of them.
                        For NAC = 1 To DraveNia.Déclarations.UNb
                            If DraveNia.Déclarations.T_I_Sin.Ind2(NAC) = 1 Then
                                If ADP(NAC, 0) > 0 Then N_Acc += 1
                            End If
                        Next NAC
                        If N_Acc < Ni_M Then
                            SNP_W += 1
                            PlCPos = False
                        End If
                    End If
                    ' Resolution des ADs et définition du SNP
                    If PlCPos Then
                        ' Définition individuelle des SNP
                        For NAC = 1 To DraveNia.Déclarations.UNb
                            If DraveNia.Déclarations.T_I_Sin.Ind2(NAC) = 1 Then
                                If ADP(NAC, 0) > 0 Then
                                    ' The genotype comes from ploidy and AD_R. Diploid: a share
                                    ' above 0.851 gives a homozygote, otherwise the two top
                                    ' alleles. Triploid: above 0.898 a homozygote, otherwise two
                                    ' copies of the top allele and one of the second. Tetraploid:
                                    ' above 0.919 a homozygote, below 0.628 two of each, otherwise
                                    ' three of the top and one of the second. Allele indexes are
                                    ' written in ascending order. Other ploidies leave ".".
                                    Select Case IncAl_R(NAC)
                                        Case 2
                                            ' SNP de 2 bases
                                            If (AD_R(NAC) > 0.851) Then
                                                AD_S(NAC) = CStr(ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1))
                                            Else
                                                If (ADP_W(NAC, 1) < ADP_W(NAC, 2)) Then
                                                    AD_S(NAC) = CStr(ADP_W(NAC, 1) & "/" & ADP_W(NAC, 2))
                                                Else
                                                    AD_S(NAC) = CStr(ADP_W(NAC, 2) & "/" & ADP_W(NAC, 1))
                                                End If
                                            End If
                                        Case 3
                                            ' SNP de 3 bases
                                            If (AD_R(NAC) > 0.898) Then
                                                AD_S(NAC) = CStr(ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1))
                                            Else
                                                If (ADP_W(NAC, 1) < ADP_W(NAC, 2)) Then
                                                    AD_S(NAC) = CStr(ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 2))
                                                Else
                                                    AD_S(NAC) = CStr(ADP_W(NAC, 2) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1))
                                                End If
                                            End If
                                        ' Example: a tetraploid with depth 30 on ALT 1 and 10 on
                                        ' REF has AD_R = 0.75, between the limits, which gives
                                        ' 0/1/1/1.
                                        Case 4
                                            ' SNP de 4 bases
                                            If AD_R(NAC) > 0.919 Then
                                                AD_S(NAC) = CStr(ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1))
                                            ElseIf (AD_R(NAC) < 0.628) Then
                                                If (ADP_W(NAC, 1) < ADP_W(NAC, 2)) Then
                                                    AD_S(NAC) = CStr(ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 2) & "/" & ADP_W(NAC, 2))
                                                Else
                                                    AD_S(NAC) = CStr(ADP_W(NAC, 2) & "/" & ADP_W(NAC, 2) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1))
                                                End If
                                            Else
                                                If (ADP_W(NAC, 1) < ADP_W(NAC, 2)) Then
                                                    AD_S(NAC) = CStr(ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 2))

                                                Else
                                                    AD_S(NAC) = CStr(ADP_W(NAC, 2) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1) & "/" & ADP_W(NAC, 1))
                                                End If
                                            End If
                                    End Select

                                End If
                            End If
                        Next NAC

                    End If
                End If
                ' Sauvegarde de la ligne
                If (Not Valid_Only.Checked Or (PlCPos)) Then
                    ' Without Valid_Only, every record reaching this branch is written, passing or
                    ' not; with it, only records that passed every filter.
                    SNP_Count += 1
                    ' GT_Only rewrites FORMAT as GT alone and each accession column as its call
                    ' alone.
                    If GT_Only.Checked Then
                        T_Items(8) = "GT"
                        For ADPos = 1 To DraveNia.Déclarations.UNb
                            T_Items(ADPos + 8) = AD_S(ADPos)
                        Next ADPos
                    Else
                        ' Otherwise the call goes into the existing GT field. When FORMAT has no
                        ' GT, GT is put first in FORMAT and in every column: FORMAT AD:DP with
                        ' sample 10,3:13 becomes GT:AD:DP with 0/1:10,3:13.
                        If AGt = -1 Then
                            ReDim StrP(UBound(TA) + 1)
                            StrP(0) = "GT"
                            For ADPos = 0 To UBound(TA)
                                StrP(CInt(ADPos + 1)) = TA(CInt(ADPos))
                            Next ADPos
                        Else
                            ReDim StrP(UBound(TA))
                            For ADPos = 0 To UBound(TA)
                                StrP(CInt(ADPos)) = TA(CInt(ADPos))
                            Next ADPos
                        End If
                        T_Items(8) = Join(StrP, ":")
                        For ADPos = 1 To Déclarations.UNb
                            ' Every accession column is rewritten, selected or not, so unselected
                            ' accessions get "." in GT.
                            TF_S = Split(T_Items(ADPos + 8), ":")
                            If AGt = -1 Then
                                ReDim Preserve TF_S(UBound(TF_S) + 1)
                                For i = UBound(TF_S) To 1 Step -1
                                    TF_S(CInt(i)) = TF_S(CInt(i - 1))
                                Next i
                                TF_S(0) = AD_S(CInt(ADPos))
                            Else
                                TF_S(AGt) = AD_S(CInt(ADPos))
                            End If
                            T_Items(ADPos + 8) = Join(TF_S, ":")
                        Next ADPos
                    End If
                    Line_Info = Join(T_Items, vbTab)
                    PrintLine(NF, Line_Info)
                End If
                ' Progress is shown when SNP_C is a multiple of 10000, and only for records parsed
                ' in this branch.
                If SNP_C = Int(SNP_C / 10000) * 10000 Then
                    Count.Text = T_Items(0) & " / " & (Format(CInt(T_Items(1)), "N0") & vbCrLf)
                    Count.Text = Count.Text & (Format(SNP_Count, "N0") & " / " & Format(SNP_C, "N0"))
                    Count.Refresh()
                    Refresh()
                End If
            End If
        Loop
        FileClose(Num_Fich)
        FileClose(NF)
        Dbe = TimeOfDay
        Cursor = Cursors.Default
        Déclarations.Title = "Completed SNP calling procedure !"
        Déclarations.Msg = "New VCF with genotypes on VCF file " & Fich1 & vbCrLf
        Déclarations.Msg &= "writen in VCF file " & File_SNP.Text & vbCrLf
        Déclarations.Msg &= Format(SNP_Count, "#,#") & " records scaned / " & Format(SNP_C, "#,#") & vbCrLf
        ' The elapsed time is the difference of two times of day, converted through OLE dates and
        ' shown as hours, minutes and seconds.
        Déclarations.Msg &= " in time of: " & Format(System.DateTime.FromOADate(Dbe.ToOADate - Dbs.ToOADate), "HH:mm:ss")
        Déclarations.DgDef = MsgBoxStyle.Information
        Déclarations.Response = MsgBox(Déclarations.Msg, Déclarations.DgDef, Déclarations.Title)
        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False

    End Sub
    ''' <summary>
    ''' Fills the global title and message with the input file details and CT, then shows
    ''' Info_Fichier. Disposing the default form instance first makes the next reference create a
    ''' fresh one.
    ''' </summary>
    Private Sub Info_Stats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Info_Stats.Click
        Déclarations.Title = "Parameters analysis of current results file"
        Déclarations.Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Déclarations.Msg &= CT & vbCrLf
        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()
    End Sub
    ''' <summary>
    ''' Handles the end of an accession selection. While Annul is set, the snapshot in T_I_Sin_L is
    ''' copied back over the global selection. Otherwise the new selection becomes the snapshot and
    ''' NIind_Name lists the selected names from index 1. Unit_Percent is rebuilt with 1 up to the
    ''' selected count and Allel_Percent with 1 up to UNb, both reset to their first item, 1.
    ''' </summary>
    Public Sub Retour_Select_Ind()
        ' Procedure de sortie du choix pour la selection des individus
        Dim NRet As Short
        Dim i As Short
        If Déclarations.Annul Then
            ' Si la case annuler est vrai
            Copy_Sel_I(Déclarations.T_I_Sin, T_I_Sin_L)
            Exit Sub
        End If
        NInd_Sel = 0
        For i = 1 To DraveNia.Déclarations.UNb
            If Déclarations.T_I_Sin.Ind2(i) = 1 Then NInd_Sel += 1
        Next i
        Copy_Sel_I(T_I_Sin_L, Déclarations.T_I_Sin)

        Ind_Sel.Text = CStr(NInd_Sel) + "/" + CStr(DraveNia.Déclarations.UNb)
        NRet = 0
        For i = 1 To DraveNia.Déclarations.UNb
            If DraveNia.Déclarations.T_I_Sin.Ind2(i) = 1 Then
                NRet += 1
                NIind_Name(NRet) = DraveNia.Déclarations.UName(i)
            End If
        Next i
        With Unit_Percent
            .Items.Clear()
            For i = 1 To NInd_Sel
                .Items.Add(i)
            Next i
            .SelectedIndex = 0
        End With
        With Allel_Percent
            .Items.Clear()
            For i = 1 To DraveNia.Déclarations.UNb
                .Items.Add(i)
            Next i
            .SelectedIndex = 0
        End With
    End Sub
    ''' <summary>
    ''' Unchecking disables the low-depth box and shows 0. Run_Procs_Click then reads the unchecked
    ''' box as no low limit.
    ''' </summary>
    Private Sub CBox_Low_Deep_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBox_Low_Deep.CheckedChanged
        ' Dispo de la case Min Deep
        If CBox_Low_Deep.Checked = True Then
            Low_Deep.Enabled = True
        Else
            Low_Deep.Enabled = False
            Low_Deep.Text = CStr(0)
        End If
    End Sub
    ''' <summary>
    ''' Same behaviour for the high-depth box.
    ''' </summary>
    Private Sub CBox_High_Deep_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBox_High_Deep.CheckedChanged
        ' case Max Deep
        If CBox_High_Deep.Checked = True Then
            High_Deep.Enabled = True
        Else
            High_Deep.Enabled = False
            High_Deep.Text = CStr(0)
        End If
    End Sub

    ''' <summary>
    ''' Starts a new session. It asks for a VCF, checks that the first line starts with
    ''' ##fileformat=VCFv, and takes the accession names from the columns after the nine fixed ones
    ''' of #CHROM. It then resets the selection to no accessions (Ind2 = 0), recreates the selection
    ''' form, proposes default plc and output names, and fills both threshold lists with 1 to UNb. A
    ''' cancelled dialog, a wrong first line or a missing #CHROM line ends it without a message.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File.Click
        ' Fonction demarrage
        Dim Ext As String
        Run_Procs.Enabled = False
        File_VCF.Text = "No selected file..."
        File_PLC.Text = "No selected file..."
        File_SNP.Text = "No selected file..."
        PLC_File.Enabled = False
        Output_File.Enabled = False
        Ext = ""
        Chx_FichInit(Déclarations.Fich_Opt)
        Déclarations.Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Déclarations.Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Dim N, Etat As Integer
        Chx_Fichier(Déclarations.Fich_Opt, Etat)
        If Etat <> 0 Then Exit Sub
        Fich1 = Déclarations.Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, Ext)
        ' File number 1 is used directly here, not taken from FreeFile.
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
        Etat = 1
        Dim Li As String
        Dim T_St() As String
        Dim NP As Long
        If EOF(1) Then Li = "" Else Li = LineInput(1)
        If Strings.Left(Li, 17) = "##fileformat=VCFv" Then
            Do While Not EOF(1)
                Li = LineInput(1)
                If Strings.Left(Li, 6) = "#CHROM" Then
                    ' Nom des accessions présentes dans le fichier VCF
                    T_St = Split(Li, vbTab)
                    ' UNb is the field count minus the nine fixed columns: a #CHROM line with 12
                    ' fields gives 3 accessions, named from fields 9 to 11 into UName(1) to
                    ' UName(3).
                    NP = UBound(T_St) + 1
                    DraveNia.Déclarations.UNb = NP - 9
                    ReDim DraveNia.Déclarations.UName(DraveNia.Déclarations.UNb), NIind_Name(DraveNia.Déclarations.UNb)
                    For N = 1 To DraveNia.Déclarations.UNb
                        DraveNia.Déclarations.UName(N) = T_St(N + 8)
                        NIind_Name(N) = DraveNia.Déclarations.UName(N)
                    Next N
                    Etat = 0
                    Exit Do
                End If
            Loop
        Else
            Etat = 1
        End If

        FileClose(1)
        If Etat <> 0 Then Exit Sub
        ' A fresh selection form is created so it reflects the new accession list.
        SelectionI.Dispose()
        SelectionI = Nothing
        SelectionI = New Choix_Individus
        SelectionI.MdiParent = TELLAVEL_Main
        NInd_Sel = DraveNia.Déclarations.UNb
        Ind_Sel.Text = CStr(NInd_Sel) + "/" + CStr(DraveNia.Déclarations.UNb)
        ' All selection arrays are sized UNb+1 for 1-based use. Ind0 holds the names, Ind1 and
        ' Indiv the indexes, and Ind2 = 0 leaves every accession unselected until a plc file is
        ' read.
        ReDim DraveNia.Déclarations.T_I_Sin.Indiv(DraveNia.Déclarations.UNb)
        ReDim DraveNia.Déclarations.T_I_Sin.Ind0(DraveNia.Déclarations.UNb)
        ReDim DraveNia.Déclarations.T_I_Sin.Ind1(DraveNia.Déclarations.UNb)
        ReDim DraveNia.Déclarations.T_I_Sin.Ind2(DraveNia.Déclarations.UNb)
        DraveNia.Déclarations.T_I_Sin.Ni = DraveNia.Déclarations.UNb
        DraveNia.Déclarations.T_I_Sin.Nti = DraveNia.Déclarations.UNb
        Dim i As Integer
        For i = 1 To DraveNia.Déclarations.UNb
            DraveNia.Déclarations.T_I_Sin.Ind0(i) = DraveNia.Déclarations.UName(i)
            DraveNia.Déclarations.T_I_Sin.Ind1(i) = i
            DraveNia.Déclarations.T_I_Sin.Ind2(i) = 0
            DraveNia.Déclarations.T_I_Sin.Indiv(i) = i
        Next i
        ' Enregistrement de la selection des individus pour les retours en arriere
        DraveNia.Procedures_Générales.Copy_Sel_I(T_I_Sin_L, DraveNia.Déclarations.T_I_Sin)
        Repert2 = Repert1
        File_VCF.Text = Fich1
        ' The defaults use the name up to its first dot: run.vcf gives Stats-Window-run and
        ' run-GT.
        Fich2 = "Stats-Window-" & Mid(Fich1, 1, InStr(Fich1, ".") - 1)
        Repert3 = Repert1
        Fich3 = Mid(Fich1, 1, InStr(Fich1, ".") - 1) & "-GT"
        With Unit_Percent
            .Items.Clear()
            For i = 1 To DraveNia.Déclarations.UNb
                .Items.Add(i)
            Next i
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
        With Allel_Percent
            .Items.Clear()
            For i = 1 To DraveNia.Déclarations.UNb
                .Items.Add(i)
            Next i
            If .Items.Count > 0 Then .SelectedIndex = 0
        End With
        ' Reapplies the Allel_Percent selection from Ni_MAll, the value left by an earlier plc
        ' read; the combo index is the value minus one.
        Allel_Percent.SelectedIndex = CInt(Ni_MAll) - 1
        PLC_File.Enabled = True
    End Sub
    ''' <summary>
    ''' Asks for a plc file, starting in Repert3, and loads it with Read_PLC. Only when Etat comes
    ''' back 0 does it show the name and enable the output button. Fich3 is cleared, so an output
    ''' name must be chosen again.
    ''' </summary>
    Private Sub PLC_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLC_File.Click
        ' Lecture de la configuration du SNP calling par le fichier plc
        Dim Etat As Integer
        Dim Ext As String
        Ext = ""
        Chx_FichInit(Déclarations.Fich_Opt)
        Fich3 = ""
        Déclarations.Fich_Opt.Filters = "Plody configuration file (.plc)|*.plc"
        Déclarations.Fich_Opt.InitDir = Repert3
        Déclarations.Fich_Opt.FileName = Fich3
        Déclarations.Fich_Opt.RequireExt = "plc"
        Déclarations.Fich_Opt.DialogTitle = "Choose plc file to edit..."
        Déclarations.Fich_Opt.CancelError = True
        Déclarations.Fich_Opt.Ecrit = False

        Chx_Fichier(Déclarations.Fich_Opt, Etat)
        If Etat <> 0 Then Exit Sub
        Fich2 = Déclarations.Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, Ext)
        Read_PLC(Etat)
        If Etat <> 0 Then Exit Sub
        File_PLC.Text = Fich2
        Output_File.Enabled = True
        GB_Run.Enabled = True
    End Sub
    ''' <summary>
    ''' Proposes an output name: the input base up to its last dot, then -GT-, then the three
    ''' characters before the first dot of the plc name. run.vcf with cfg_dip.plc gives run-GT-dip.
    ''' The plc name needs at least three characters before its dot, or Mid gets a start below 1 and
    ''' throws.
    ''' </summary>
    Private Sub Output_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Output_File.Click
        Dim Etat As Integer
        Dim Ext As String
        Ext = ""
        Chx_FichInit(Déclarations.Fich_Opt)
        Fich3 = Mid(Fich1, 1, InStrRev(Fich1, ".") - 1) & "-GT-" & Mid(Fich2, InStr(Fich2, ".") - 3, 3)
        Déclarations.Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Déclarations.Fich_Opt.InitDir = Repert3
        Déclarations.Fich_Opt.FileName = Fich3
        Déclarations.Fich_Opt.RequireExt = "vcf"
        Déclarations.Fich_Opt.DialogTitle = "Choose VCF file to create..."
        Déclarations.Fich_Opt.CancelError = True
        Déclarations.Fich_Opt.Ecrit = True
        Chx_Fichier(Déclarations.Fich_Opt, Etat)
        If Etat <> 0 Then Exit Sub
        Fich3 = Déclarations.Fich_Opt.FileName
        NOMFICHIER(Fich3, Repert3, Fich3, Ext)
        ' The chosen name is refused if it equals the input file name, case ignored; directories
        ' are not compared.
        If Fich3 = Fich1 Then
            Déclarations.Title = "File name error !"
            Déclarations.Msg = "Selected file name is the same as VCF input file !" & vbCrLf
            Déclarations.Msg &= "Please give a different file name..." & vbCrLf
            Déclarations.Msg = Déclarations.Msg & Err().Description & vbCrLf
            Déclarations.DgDef = MsgBoxStyle.Critical + MsgBoxStyle.OkOnly
            Déclarations.Response = MsgBox(Déclarations.Msg, Déclarations.DgDef, Déclarations.Title)
            Exit Sub
        End If
        File_SNP.Text = Fich3
        Run_Procs.Enabled = True
    End Sub
    ''' <summary>
    ''' The input-file dialog opens automatically on the first display only. Init is cleared before
    ''' the call so this does not happen again.
    ''' </summary>
    Private Sub SNP_Call_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        If Init Then
            Init = False
            Input_File_Click(Me.Input_File, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Scales the form font by the factor FTP in bold, puts the form at the top-left corner, and
    ''' arms the first-show behaviour.
    ''' </summary>
    Private Sub SNP_Call_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Font = New Font(Font.Name, Font.Size * FTP, FontStyle.Bold)
        Top = 0
        Left = 0
        Init = True
    End Sub
    ''' <summary>
    ''' Annul starts True, and Retour_Select_Ind restores the saved selection for as long as it
    ''' stays True.
    ''' </summary>
    Private Sub Select_Ind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Select_Ind.Click
        Déclarations.NomFich = Fich1
        Déclarations.Annul = True
        Déclarations.T_Appelant = "SNP_Call"
        SelectionI.Show()
    End Sub

    ''' <summary>
    ''' Selects the whole contents on entry so typing replaces the value; every numeric box here
    ''' does the same.
    ''' </summary>
    Private Sub Al_Nb_Elim_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Al_Nb_Elim.Enter
        Al_Nb_Elim.SelectionStart = 0
        Al_Nb_Elim.SelectionLength = Al_Nb_Elim.MaxLength()
    End Sub
    ''' <summary>
    ''' Lets only digits and Backspace through. Any other key becomes character 0 and is marked
    ''' handled, so it never reaches the box. Every numeric box uses this filter, so their values
    ''' are whole, non-negative numbers.
    ''' </summary>
    Private Sub Al_Nb_Elim_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Al_Nb_Elim.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        If KeyAscii <> 0 Then
            Al_Nb_Elim.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Clamps AF to 0–10 when the box loses focus; Val reads an empty box as 0, which passes
    ''' unchanged.
    ''' </summary>
    Private Sub Al_Nb_Elim_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Al_Nb_Elim.Validating
        If Val(Al_Nb_Elim.Text) < 0 Then Al_Nb_Elim.Text = CStr(0)
        If Val(Al_Nb_Elim.Text) >= 10 Then Al_Nb_Elim.Text = CStr(10)
    End Sub

    Private Sub High_Deep_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles High_Deep.Enter
        High_Deep.SelectionStart = 0
        High_Deep.SelectionLength = High_Deep.MaxLength()
    End Sub
    ''' <summary>
    ''' Same digit filter. High_Deep has no Validating handler, so only the checks in
    ''' Run_Procs_Click limit its value.
    ''' </summary>
    Private Sub High_Deep_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles High_Deep.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        If KeyAscii <> 0 Then
            High_Deep.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Low_Deep_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Low_Deep.Enter
        Low_Deep.SelectionStart = 0
        Low_Deep.SelectionLength = Low_Deep.MaxLength()
    End Sub
    ''' <summary>
    ''' Same digit filter. Low_Deep has no Validating handler either; Run_Procs_Click checks it
    ''' against High_Deep.
    ''' </summary>
    Private Sub Low_Deep_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Low_Deep.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        If KeyAscii <> 0 Then
            Low_Deep.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub V_FS_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_FS.Enter
        V_FS.SelectionStart = 0
        V_FS.SelectionLength = V_FS.MaxLength()
    End Sub
    Private Sub V_FS_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_FS.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        If KeyAscii <> 0 Then
            V_FS.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Clamps FS to 0–400 when the box loses focus; 400 or more becomes 400.
    ''' </summary>
    Private Sub V_FS_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_FS.Validating
        If Val(V_FS.Text) < 0 Then V_FS.Text = CStr(0)
        If Val(V_FS.Text) >= 400 Then V_FS.Text = CStr(400)
    End Sub
    Private Sub V_MQ_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_MQ.Enter
        V_MQ.SelectionStart = 0
        V_MQ.SelectionLength = V_MQ.MaxLength()
    End Sub
    Private Sub V_MQ_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_MQ.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        If KeyAscii <> 0 Then
            V_MQ.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Clamps MQ to 0–100 when the box loses focus.
    ''' </summary>
    Private Sub V_MQ_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_MQ.Validating
        If Val(V_MQ.Text) < 0 Then V_MQ.Text = CStr(0)
        If Val(V_MQ.Text) >= 100 Then V_MQ.Text = CStr(100)
    End Sub
    Private Sub V_SOR_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_SOR.Enter
        V_SOR.SelectionStart = 0
        V_SOR.SelectionLength = V_SOR.MaxLength()
    End Sub
    Private Sub V_SOR_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_SOR.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        If KeyAscii <> 0 Then
            V_SOR.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Clamps SOR to 0–9 when the box loses focus.
    ''' </summary>
    Private Sub V_SOR_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_SOR.Validating
        If Val(V_SOR.Text) < 0 Then V_SOR.Text = CStr(0)
        If Val(V_SOR.Text) >= 9 Then V_SOR.Text = CStr(9)
    End Sub
    Private Sub V_QD_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles V_QD.Enter
        V_QD.SelectionStart = 0
        V_QD.SelectionLength = V_QD.MaxLength()
    End Sub
    Private Sub V_QD_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles V_QD.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        If KeyAscii <> 0 Then
            V_QD.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Clamps QD to 0–100 when the box loses focus.
    ''' </summary>
    Private Sub V_QD_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles V_QD.Validating
        If Val(V_QD.Text) < 0 Then V_QD.Text = CStr(0)
        If Val(V_QD.Text) >= 100 Then V_QD.Text = CStr(100)
    End Sub

End Class
