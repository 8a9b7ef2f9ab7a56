' Reads the header of a chosen VCF file to learn its sample columns, lets the user restrict those
' samples through a Choix_Individus window, and writes filtered copies of the file.
' Input_File_Click has to run first, and Shown calls it once: it fills the shared UNb, UName and
' T_I_Sin, sets Fich1/Repert1, proposes output names and enables the action buttons. Lancer_Click
' writes a VCF of single-base SNP lines restricted to the selected samples, with NS and DP
' recomputed and a minimum share of samples with reads. Extract_ACC_Click writes per-sample
' A/C/G/T read counts. The two Extract_Lines handlers copy the head of the file or a slice of
' chr03. Option Compare Text makes every string =, <>, InStr and Select Case in the file
' case-insensitive.
Option Compare Text
Friend Class Filter_VCF_to_SNPVCF
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fich1, Fich2 and Fich3 hold bare names for the input VCF, the output VCF and the TSV;
    ''' Repert1 to Repert3 hold their folders, and each FileOpen joins folder, a backslash and name.
    ''' </summary>
    Dim Fich1 As String
    Dim Fich2 As String
    Dim Fich3 As String
    Dim Repert1 As String
    Dim Repert2 As String
    Dim Repert3 As String
    ''' <summary>
    ''' Set True in Load and cleared in Shown, so the input-file dialog opens automatically only on
    ''' the first display of the form.
    ''' </summary>
    Dim Init As Boolean
    ''' <summary>
    ''' Per-line keep flag of the two filter loops: a data line is printed to file 2 at the bottom
    ''' of the loop only while this is True.
    ''' </summary>
    Dim Suite As Boolean
    Dim Index_Ident As Short
    ''' <summary>
    ''' Replaced by a new instance each time a new input file is read, so the selection window works
    ''' on that file's sample list.
    ''' </summary>
    Dim SelectionI As New Choix_Individus
    ''' <summary>
    ''' The form's own copy of the sample selection; it is exchanged with the shared T_I_Sin through
    ''' Copy_Sel_I when the input is read and when the selection window returns.
    ''' </summary>
    Dim T_I_Sin_L As Déclarations.T_SIndividus
    ''' <summary>
    ''' Number of selected samples, the sum of the T_I_Sin.Ind2 flags; NInd_Sel &lt;&gt; UNb is the
    ''' test used throughout for "a subset is selected".
    ''' </summary>
    Dim NInd_Sel As Integer
    Dim i As Integer
    ' -------------------------------------------------------------------------------------
    '                       Gestion des retours de la sélection d individus
    ' -------------------------------------------------------------------------------------
    Public Sub Retour_Select_Ind()
        If Annul Then
            Copy_Sel_I(T_I_Sin, T_I_Sin_L)
        Else
            ' Ind2 holds 1 for a selected sample, so summing it counts the selection: flags
            ' 1,0,1,1 give NInd_Sel = 3 and the label "3/4".
            NInd_Sel = 0
            For i As Short = 1 To UNb
                NInd_Sel += T_I_Sin.Ind2(i)
            Next
            Copy_Sel_I(T_I_Sin_L, T_I_Sin)
            Ind_Sel.Text = (CStr(NInd_Sel) & "/" & CStr(UNb))
        End If
        ' Recomputing the name also resets Repert2 and Repert3 to the input folder, which
        ' overrides any folder chosen earlier with FichVCF or FichTSV.
        Call Set_OutputFile_Name()
    End Sub
    '
    ' -------------------------------------------------------------------------------------
    '                       Gestion du nom du fichier de sortie Fich2 et Fich3
    ' -------------------------------------------------------------------------------------
    '
    '
    Private Sub Set_OutputFile_Name()
        Repert2 = Repert1
        Repert3 = Repert1
        ' The base name ends at the first dot, so "run.v2.vcf" gives "run" and everything after
        ' that dot is dropped.
        Fich2 = Mid(Fich1, 1, InStr(Fich1, ".", CompareMethod.Text) - 1)
        Fich2 = Fich2 & "_SNP"
        ' Items of Unit_Percent run from 0 to 95; 0 leaves the percent part out of the name.
        If Unit_Percent.SelectedItem > 0 Then
            Fich2 = Fich2 & "_" & Unit_Percent.SelectedItem & "_PercentU"
        End If
        ' The "_n-N_Units" part appears only when a strict subset of the samples is selected.
        If NInd_Sel <> UNb Then
            Fich2 = Fich2 & "_" & NInd_Sel & "-" & UNb & "_Units"
        End If
        Fich2 = Fich2 & ".vcf"
        ' The TSV name is the full VCF name plus ".tsv", not a replacement of its extension.
        Fich3 = Fich2 & ".tsv"
        FichVCFname.Text = Fich2
        FichTSVname.Text = Fich3
    End Sub
    '
    ' -------------------------------------------------------------------------------------
    '           Traitement de l incl sp chromo
    ' -------------------------------------------------------------------------------------
    '
    '    
    Private Sub Incl_chr_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Incl_chr.CheckedChanged
        ' The text box is cleared each time the option is ticked. An empty Ex_CHR means
        ' Lancer_Click applies no single-chromosome restriction.
        If Incl_chr.Checked Then
            Ex_CHR.Visible = True
            Ex_CHR.Text = ""
        Else
            Ex_CHR.Visible = False
        End If
    End Sub
    '
    ' -------------------------------------------------------------------------------------
    '                     Traitement du fichier d Input
    ' -------------------------------------------------------------------------------------
    '
    '   
    Private Sub Input_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Input_File.Click
        ' With no active error handler, an I/O or conversion error in this handler is raised to
        ' the caller instead of being skipped.
        On Error GoTo 0
        '
        Dim NomFichCompletOLD As String = ""
        Dim Erreur As Integer
        '
        Lancer.Enabled = False
        FichVCF.Enabled = False
        FichTSV.Enabled = False
        Extract_Lines.Enabled = False
        Extract_Lines_CHR3.Enabled = False
        Extract_ACC.Enabled = False
        FichDis.Text = "No selected file..."
        Call Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Call Chx_Fichier(Fich_Opt, Erreur)
        ' A non-zero Erreur from Chx_Fichier, as set on cancel, leaves the form with its action
        ' buttons disabled.
        If Erreur <> 0 Then Exit Sub
        ' And open it ....
        Fich1 = Fich_Opt.FileName
        FichVCFname.Text = "No selected file..."
        FichVCF.Enabled = False
        ' After this call Repert1 and Fich1 are used as folder and bare name, so the full path is
        ' rebuilt as Repert1 & "\" & Fich1.
        Call NOMFICHIER(Fich1, Repert1, Fich1, NomFichCompletOLD)
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
        ' The file is treated as rejected until a "#CHROM" line is found; a file that ends without
        ' one keeps Erreur = 1 and nothing else is changed.
        Erreur = 1
        Dim ligne As String
        Dim Col() As String
        Dim Sauts As Long
        '  read status line = "##fileformat=VCFvx.x
        If EOF(1) Then ligne = "" Else ligne = LineInput(1)
        ' The first line must start with the VCF file-format marker; otherwise the file is closed
        ' and rejected without reading further.
        If Strings.Left(ligne, 17) <> "##fileformat=VCFv" Then
            Erreur = 1
        Else
            Do Until EOF(1)
                ligne = LineInput(1)
                If Strings.Left(ligne, 6) = "#CHROM" Then
                    ' read the header line = "#CHROM chrom	pos	ID	ref	alt	qual	id2	Method...."
                    Col = Split(ligne, vbTab)
                    ' The first nine columns are the fixed VCF columns (CHROM to FORMAT), and
                    ' every column after them is a sample. A header of 12 columns gives UNb = 3
                    ' and UName(1..3) = Col(9..11); index 0 of UName is not used.
                    Sauts = UBound(Col) + 1
                    UNb = Sauts - 9
                    ReDim UName(UNb)
                    For i = 1 To UNb
                        UName(i) = Col(i + 8)
                    Next
                    Erreur = 0
                    Exit Do
                End If
            Loop
        End If
        ' The file is closed before the error exit below, so file number 1 is free for the later
        ' handlers.
        FileClose(1)
        If Erreur <> 0 Then Exit Sub
        ' The previous selection window is disposed and rebuilt so its sample list matches the new
        ' file; it is attached to TELLAVEL_Main as an MDI child.
        SelectionI.Dispose()
        SelectionI = Nothing
        SelectionI = New Choix_Individus
        SelectionI.MdiParent = TELLAVEL_Main
        ' Every sample starts selected, so NInd_Sel equals UNb and the name suffixes for percent
        ' and units are left out.
        NInd_Sel = UNb
        Ind_Sel.Text = (CStr(NInd_Sel) & "/" & CStr(UNb))
        ' All four arrays are 1-based with UNb slots. Ind0 holds the sample name, Ind1 and Indiv
        ' hold its column index, and Ind2 = 1 marks it as selected.
        ReDim T_I_Sin.Indiv(UNb)
        ReDim T_I_Sin.Ind0(UNb)
        ReDim T_I_Sin.Ind1(UNb)
        ReDim T_I_Sin.Ind2(UNb)
        T_I_Sin.Ni = UNb
        T_I_Sin.Nti = UNb
        For i = 1 To UNb
            T_I_Sin.Ind0(i) = UName(i)
            T_I_Sin.Ind1(i) = i
            T_I_Sin.Ind2(i) = 1
            T_I_Sin.Indiv(i) = i
        Next
        ' Copy_Sel_I is called with the local copy first and the shared T_I_Sin second, the same
        ' order Retour_Select_Ind uses when the selection is confirmed.
        Copy_Sel_I(T_I_Sin_L, T_I_Sin)
        Repert2 = Repert1
        FichDis.Text = Fich1
        Fich2 = Mid(Fich1, 1, InStr(Fich1, ".", CompareMethod.Text) - 1)
        Call Set_OutputFile_Name()
        Lancer.Enabled = True
        FichVCF.Enabled = True
        FichTSV.Enabled = True
        Extract_Lines.Enabled = True
        Extract_Lines_CHR3.Enabled = True
        Extract_ACC.Enabled = True
    End Sub
    '
    ' -------------------------------------------------------------------------------------
    '                     défnition du nom du fichier de sortie
    ' -------------------------------------------------------------------------------------
    '
    '
    Private Sub FichVCF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FichVCF.Click
        Dim NomFichCompletOLD As String = ""
        Dim Erreur As Integer
        '
        Call Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.InitDir = Repert2
        Fich_Opt.FileName = Fich2
        Fich_Opt.RequireExt = "vcf"
        Fich_Opt.DialogTitle = "Choose VCF file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True  ' must be True  to create the file if not exists
        Call Chx_Fichier(Fich_Opt, Erreur)
        If Erreur <> 0 Then Exit Sub
        ' Open it ....
        Fich2 = Fich_Opt.FileName
        Call NOMFICHIER(Fich2, Repert2, Fich2, NomFichCompletOLD)
        FichVCFname.Text = Fich2
        Lancer.Enabled = True
    End Sub
    ''' <summary>
    ''' Same as FichVCF_Click for the TSV name. Fich3 and Repert3 are read only by
    ''' Extract_ACC_Click, which adds an "ACC-" prefix.
    ''' </summary>
    Private Sub FichTSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FichTSV.Click
        Dim NomFichCompletOLD As String = ""
        Dim Erreur As Integer
        '
        Call Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "TSV file (.tsv)|*.tsv"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.FileName = Fich3
        Fich_Opt.RequireExt = "tsv"
        Fich_Opt.DialogTitle = "Choose TSV file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True  ' must be True  to create the file if not exists
        Call Chx_Fichier(Fich_Opt, Erreur)
        If Erreur <> 0 Then Exit Sub
        ' Open it ....
        Fich3 = Fich_Opt.FileName
        Call NOMFICHIER(Fich3, Repert3, Fich3, NomFichCompletOLD)
        FichTSVname.Text = Fich3
        Lancer.Enabled = True
    End Sub
    Private Sub Filter_VCF_to_SNPVCF_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Because of the Init guard, the input dialog opens only on the first Shown event, after
        ' Load has filled the combo boxes.
        If Init Then
            Init = False
            Call Input_File_Click(Input_File, New System.EventArgs())
        End If
    End Sub
    Private Sub Filter_VCF_to_SNPVCF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form's font is scaled by the shared factor FTP and made bold; the form is placed at
        ' the top-left of its parent.
        Me.Font = New System.Drawing.Font(Me.Font.Name, Me.Font.Size * FTP, Drawing.FontStyle.Bold)
        Me.Top = 0
        Me.Left = 0
        Init = True
        Dim i As Integer
        With Unit_Percent
            .Items.Clear()
            ' Percent thresholds from 0 to 95, one item per integer; the item is read back as the
            ' value of Unit_Percent.SelectedItem.
            For i = 0 To 95
                .Items.Add(i)
            Next
        End With
        With Nb_Lines
            .Items.Clear()
            ' Ten items from 1,000 to 10,000, then twenty from 10,000 to 200,000, so 10,000
            ' appears twice. Index 3 preselects 4,000 lines for Extract_Lines.
            For i = 1000 To 10000 Step 1000
                .Items.Add(i)
            Next
            For i = 10000 To 200000 Step 10000
                .Items.Add(i)
            Next
            .SelectedIndex = 3
        End With
    End Sub
    '
    ' -------------------------------------------------------------------------------------
    '                     Conversion VCF -> A-C-G-T par accession du fichier d Input
    ' -------------------------------------------------------------------------------------
    Private Sub Extract_ACC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Extract_ACC.Click
        ' --------------------------
        '   CONTROLE des risques et déclarations
        ' --------------------------
        If Not (Incl_Chloro.Checked Or Incl_Mito.Checked Or Incl_0.Checked Or Incl_chr.Checked) Then
            Title = "Procedure aborted !"
            Msg = "At least one include option must be checked" & vbCrLf
            Msg = Msg & "Please, modify values..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If
        Dim ColG() As String
        Dim FiltC() As String
        Dim Col() As String
        Dim Fields() As String
        Dim Values() As String
        Dim Allel() As String
        Dim NbAllel As Byte
        Dim Verif As String
        Dim defaut1 As String
        Dim Nbcol As Long
        Dim Lig As String
        Dim ColDP As Short
        Dim Sauts1 As Long
        Dim Sauts2 As Long
        Dim SautsDepart As Long
        Dim ExistT As Integer
        Dim NbCount() As Integer
        Dim NbIndDepartC As Integer
        Dim NbIndDepartDP As Integer
        Dim TimeBegin As Date
        Dim TimeEnd As Date
        Dim ColAD As Short
        Dim ColNS As Short
        Dim i As Long
        Dim j As Long
        Dim k As Long
        TimeBegin = TimeOfDay
        Input_File.Enabled = False
        FichVCF.Enabled = False
        Lancer.Enabled = False
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        ' Runs only when an output name is shown and a subset of samples is selected. Otherwise no
        ' file is written, but the summary box below still appears.
        If FichVCFname.Text <> "No selected file..." And NInd_Sel <> UNb Then
            FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
            ' The name comes from Fich3 with an "ACC-" prefix, and the folder is Repert3.
            FileOpen(2, Repert3 & "\ACC-" & Fich3, OpenMode.Output)
            Sauts1 = 0
            Sauts2 = 0
            Suite = False
            ' réécriture du fichier en ayant éliminer les erreurs et certains accesions
            Do Until EOF(1)
                Lig = LineInput(1)
                ' Among the lines starting with "#", only "#CHROM" is printed, so the "##" meta
                ' lines are not copied to the ACC file.
                If Strings.Left(Lig, 1) = "#" Then
                    If Strings.Left(Lig, 6) = "#CHROM" Then
                        If NInd_Sel <> UNb Then
                            Col = Split(Lig & "", vbTab)
                            ' UNb is read again from this header, so the sample columns are
                            ' counted from the file being processed.
                            Nbcol = UBound(Col) + 1
                            UNb = Nbcol - 9
                            ' Minimum number of selected samples that must have reads: 50 selected
                            ' at 20 % gives 10. The value is assigned to a Long, so fractions are
                            ' rounded by VB's usual rounding. Data lines met before the header
                            ' leave it at 0.
                            SautsDepart = NInd_Sel * Unit_Percent.SelectedItem / 100
                            Lig = Col(0)
                            For i = 1 To 8
                                Lig &= vbTab & Col(i)
                            Next
                            ' Each selected sample becomes five columns: its name, then its name
                            ' with -A, -C, -G and -T, matching the AD text and the four base
                            ' counts written for each data line.
                            For i = 1 To UNb
                                If T_I_Sin.Ind2(i) = 1 Then
                                    Lig &= vbTab & Col(i + 8)
                                    Lig &= vbTab & Col(i + 8) & "-A"
                                    Lig &= vbTab & Col(i + 8) & "-C"
                                    Lig &= vbTab & Col(i + 8) & "-G"
                                    Lig &= vbTab & Col(i + 8) & "-T"
                                End If
                            Next
                        Else
                            SautsDepart = UNb * Unit_Percent.SelectedItem / 100
                        End If
                        ' write in the filtered file
                        Print(2, Lig & vbLf)
                    End If
                Else ' not start by # !!
                    ' Sauts1 counts every data line read, including those dropped below; Sauts2
                    ' counts only the lines written.
                    Sauts1 += 1
                    If Incl_chr.Checked = False Then
                        ' The filters test the start of the whole line, which begins with the
                        ' chromosome name. "chrUn_random" also starts with "CHR", so the
                        ' CHRUN_RANDOM test below has an effect only when Incl_chr is ticked.
                        If UCase(Strings.Left(Lig, 3)) = "CHR" Then
                            GoTo ligsuivante
                        End If
                    End If
                    If Incl_Chloro.Checked = False Then
                        If UCase(Strings.Left(Lig, 6)) = "CHLORO" Then
                            GoTo ligsuivante
                        End If
                    End If

                    If Incl_Mito.Checked = False Then
                        If UCase(Strings.Left(Lig, 4)) = "MITO" Then
                            GoTo ligsuivante
                        End If
                    End If
                    If Incl_0.Checked = False Then
                        If UCase(Strings.Left(Lig, 12)) = "CHRUN_RANDOM" Then
                            GoTo ligsuivante
                        End If
                    End If
                    Col = Split(Lig & "", vbTab)
                    ' INFO is column 7; its ";"-separated entries are searched for the NS and DP
                    ' keys, whose positions are remembered for rewriting.
                    FiltC = Split(Col(7), ";")
                    ' get NS field value
                    ColNS = -1
                    For i = 0 To UBound(FiltC)
                        If Strings.Left(FiltC(i), 3) = "NS=" Then
                            ColNS = i
                            NbIndDepartC = CInt(Mid(FiltC(ColNS), 4))
                            Exit For
                        End If
                    Next
                    ' get DP field value
                    ColDP = -1
                    For i = 0 To UBound(FiltC)
                        If Strings.Left(FiltC(i), 3) = "DP=" Then
                            ColDP = i
                            NbIndDepartDP = CInt(Mid(FiltC(ColDP), 4))
                            Exit For
                        End If
                    Next
                    ' Get ColAD field aligment
                    ' on récupère les éléments dans le champs FORMAT ( col(8)
                    ' s'il n'existe plus de champs "AD" on n'en tient pas compte
                    ColG = Split(Col(8), ":")
                    ColAD = -1
                    For i = 0 To (UBound(ColG))
                        If ColG(i) = "AD" Then
                            ColAD = i
                            Exit For
                        End If
                    Next
                    If ColAD = -1 Then GoTo ligsuivante
                    Suite = True
                    ' NS and DP are recomputed from the AD of the selected samples when a subset
                    ' is selected or when either key is missing. With all samples selected and
                    ' both keys present, the file's own NS is used for the threshold.
                    If NInd_Sel <> UNb Or (ColNS = -1) Or (ColDP = -1) Then
                        ' Reevaluation of number of accesions and depth for the selection
                        Fields = Split(Lig & "", vbTab)
                        NbIndDepartC = 0
                        NbIndDepartDP = 0
                        ' parcours de chaque accerssion
                        ' vefification de la conformité et du comptage des accesions et des profondeurs
                        For i = 1 To UNb
                            If T_I_Sin.Ind2(i) = 1 Then
                                ColG = Split(Fields(i + 8), ":")
                                ' A bare "./." without AD is not counted as present.
                                If ColAD > UBound(ColG) Then GoTo AccessionSuivante_1
                                Values = Split(ColG(ColAD), ",")
                                ' test existence
                                If Values(0) = "." Then GoTo AccessionSuivante_1
                                ExistT = 0
                                ' comptage de la profondeur
                                For k = 0 To UBound(Values)
                                    If Len(Values(k)) > 0 Then
                                        ExistT += CInt(Values(k))
                                    End If
                                Next
                                If ExistT <> 0 Then
                                    NbIndDepartC += 1
                                    NbIndDepartDP += ExistT
                                End If
                            End If
AccessionSuivante_1:
                        Next
                        ' The rebuilt line has the nine fixed columns plus one per selected
                        ' sample; for 3 selected samples that is Col(0..11).
                        ReDim Col(8 + NInd_Sel)
                        For i = 0 To 8
                            Col(i) = Fields(i)
                        Next
                        ' An INFO of "." splits into one entry, which NS then overwrites, so "."
                        ' becomes "NS=n;DP=d". A missing key is appended instead: "AC=2" becomes
                        ' "AC=2;NS=4;DP=37".
                        If Fields(7) = "." Then
                            ColNS = 0
                        ElseIf ColNS = -1 Then
                            ColNS = UBound(FiltC) + 1
                            ReDim Preserve FiltC(ColNS)
                        End If
                        FiltC(ColNS) = "NS=" & NbIndDepartC
                        If ColDP = -1 Then
                            ColDP = UBound(FiltC) + 1
                            ReDim Preserve FiltC(ColDP)
                        End If
                        FiltC(ColDP) = "DP=" & NbIndDepartDP
                        Col(7) = Join(FiltC, ";")
                        ' Eliminate non selected accessions
                        j = 9
                        ' Selected samples are packed from column 9 upward in their original
                        ' order; unselected columns are left out.
                        For i = 1 To UNb
                            If T_I_Sin.Ind2(i) = 1 Then
                                ' Si accession présente
                                Col(j) = Fields(i + 8)
                                j += 1
                            End If
                        Next
                        Lig = Join(Col, vbTab)
                    End If
                    ' On récupère les champs de la ligne
                    Col = Split(Lig & "", vbTab)
                    ' test du nombre d'accessions conservées
                    If NbIndDepartC < SautsDepart Then
                        Suite = False
                    End If
                    If Suite = False Then
                        GoTo ligsuivante
                    End If
                    ' écriture des données du SNP sauf individus et allèles selectionnés
                    Lig = Col(0)
                    For i = 1 To 8
                        Lig &= vbTab & Col(i)
                    Next
                    ' Definition du allèles reference et variant
                    defaut1 = UCase(Col(3))
                    Allel = Split(Col(4), ",")
                    ' REF must be a single base A, C, G or T, in either case because of Option
                    ' Compare Text; indels and other symbols are dropped here.
                    If Len(defaut1) <> 1 Then GoTo ligsuivante
                    If defaut1 <> "A" And defaut1 <> "C" And defaut1 <> "G" And defaut1 <> "T" Then GoTo ligsuivante
                    ' When ALT is ".", or any ALT entry is not a single A/C/G/T base, Suite is
                    ' False and the line is not printed at the bottom of the loop.
                    If Allel(0) = "." Then
                        ' si il n'y a pas d'alleles on choisit le suivant
                        Suite = False
                    Else
                        For i = 0 To UBound(Allel)
                            Allel(i) = UCase(Allel(i))
                            If Len(Allel(i)) <> 1 Then
                                Suite = False
                                Exit For
                            End If
                            If Allel(i) <> "A" And Allel(i) <> "C" And Allel(i) <> "G" And Allel(i) <> "T" Then
                                Suite = False
                                Exit For
                            End If
                        Next
                        ' --------------------------------------------
                        ' Lecture du format champs col(8)
                        ' --------------------------------------------
                        'passer dans le moule dans le TEST de cohérence ..
                        ColG = Split(Col(8), ":")
                        ColAD = -1
                        ' Search AD position in format fields
                        If UBound(ColG) = 0 Then
                            If ColG(0) = "AD" Then
                                ColAD = 0
                            End If
                        Else
                            For i = 0 To (UBound(ColG))
                                If ColG(i) = "AD" Then
                                    ColAD = i
                                    Exit For
                                End If
                            Next
                        End If
                        ' ------------------------------------------------
                        ' Here to we  skip the lines
                        '   that don't contain AD in FORMAT !!!
                        If ColAD = -1 Then GoTo ligsuivante
                        ' --------------------------------------------------------
                        defaut1 = Col(3)
                        Allel = Split(Col(4), ",")
                        ' NbAllel is the number of AD entries expected, REF plus each ALT: ALT
                        ' "A,T" gives 3, so a missing sample gets three empty Values entries.
                        NbAllel = UBound(Allel) + 2
                        ' lecture des champs Accession (Boucle sur les individus)
                        '   Recuperer l'allèle référence de chaque individu et les variants
                        For j = 1 To NInd_Sel
                            ColG = Split(Col(j + 8), ":")
                            ' A bare "./." has no AD subfield: it is written as a missing AD ".".
                            If ColAD > UBound(ColG) Then ReDim Preserve ColG(ColAD) : ColG(ColAD) = "."
                            Values = Split(ColG(ColAD), ",")
                            ' NbCount uses slots 1 to 4 for A, C, G and T, and is reset for each
                            ' sample; slot 0 is not used.
                            ReDim NbCount(4)
                            ' A missing accession (".") has no reads: its four counts stay 0.
                            If Values(0) = "." Then ReDim Values(NbAllel - 1)
                            ' Determine reference allel
                            Select Case defaut1
                                Case "A"
                                    NbCount(1) = Values(0)
                                Case "C"
                                    NbCount(2) = Values(0)
                                Case "G"
                                    NbCount(3) = Values(0)
                                Case "T"
                                    NbCount(4) = Values(0)
                            End Select
                            '
                            ' Determine the number of enumerate allel a
                            '
                            For k = 0 To UBound(Allel)
                                Verif = Allel(k)
                                Select Case Verif
                                    Case "A"
                                        NbCount(1) = Values((k + 1))
                                    Case "C"
                                        NbCount(2) = Values((k + 1))
                                    Case "G"
                                        NbCount(3) = Values((k + 1))
                                    Case "T"
                                        NbCount(4) = Values((k + 1))
                                End Select
                            Next
                            '
                            ' écriture des individus sélectionnés
                            '
                            Lig &= vbTab & ColG(ColAD)
                            Lig &= vbTab & NbCount(1)
                            Lig &= vbTab & NbCount(2)
                            Lig &= vbTab & NbCount(3)
                            Lig &= vbTab & NbCount(4)
                        Next j
                    End If
                End If ' not start by # !!
                If Suite = True Then
                    Sauts2 += 1
                    Print(2, Lig & vbLf)
                End If
                ' Progress is shown when the data-line count is a multiple of 10,000. Lines
                ' dropped by a GoTo jump past this test.
                If Sauts1 = Int(Sauts1 / 10000) * 10000 Then
                    Count.Text = Format(Sauts2, "#,#") & " / " & Format(Sauts1, "#,#")
                    Count.Refresh()
                End If
ligsuivante:
            Loop
            FileClose(1)
            FileClose(2)
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default ' Arrow
        TimeEnd = TimeOfDay
        Title = "Completed filter procedure !"
        Msg = "VCF file " & Fich1 & vbCrLf
        Msg &= "writen in VCF file " & Fich2 & vbCrLf
        Msg &= Format(Sauts2, "#,#") & " records kept / " & Format(Sauts1, "#,#") & vbCrLf
        ' Elapsed time is the difference of the two times of day shown as HH:mm:ss; a start at
        ' 10:00:00 and an end at 10:02:30 give "00:02:30".
        Msg &= " in time of: " & Format(Date.FromOADate(TimeEnd.ToOADate - TimeBegin.ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.Information
        Response = MsgBox(Msg, DgDef, Title)
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default ' Arrow
        TELLAVEL_Main.PB1.Visible = False
    End Sub
    '
    ' -------------------------------------------------------------------------------------
    '                     extraction des premières lignes du fichier d Input
    ' -------------------------------------------------------------------------------------
    Private Sub Extract_Lines_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Extract_Lines.Click
        ' --------------------------
        '   CONTROLE des risques et déclarations
        ' --------------------------
        If Not (Incl_Chloro.Checked Or Incl_Mito.Checked Or Incl_0.Checked Or Incl_chr.Checked) Then
            Title = "Procedure aborted !"
            Msg = "At least one include option must be checked" & vbCrLf
            Msg = Msg & "Please, modify values..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If
        Dim lng_lig As Long
        Dim lig As String
        ' The line limit comes from the Nb_Lines item; with the default index 3 it is 4,000.
        Dim TopLines As Long = CInt(Nb_Lines.SelectedItem)
        Input_File.Enabled = False
        FichVCF.Enabled = False
        Lancer.Enabled = False
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        If FichVCFname.Text <> "No selected file..." Then
            FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
            FileOpen(2, Repert2 & "\" & Fich2, OpenMode.Output)
            lng_lig = 0
            Do Until EOF(1)
                lig = LineInput(1)
                ' Lines starting with "#" are copied without being counted, so every header line
                ' reaches the output.
                If Strings.Left(lig, 1) = "#" Then
                Else
                    If Incl_chr.Checked = False Then
                        If UCase(Strings.Left(lig, 3)) = "CHR" Then
                            GoTo ligsuivante
                        End If
                    End If
                    If Incl_Chloro.Checked = False Then
                        If UCase(Strings.Left(lig, 6)) = "CHLORO" Then
                            GoTo ligsuivante
                        End If
                    End If
                    If Incl_Mito.Checked = False Then
                        If UCase(Strings.Left(lig, 4)) = "MITO" Then
                            GoTo ligsuivante
                        End If
                    End If
                    If Incl_0.Checked = False Then
                        ' "chrUn_random" also starts with "CHR", so this test matters only when
                        ' Incl_chr is ticked.
                        If UCase(Strings.Left(lig, 12)) = "CHRUN_RANDOM" Then
                            GoTo ligsuivante
                        End If
                    End If
                    lng_lig = lng_lig + 1
                End If
                If lng_lig > TopLines Then Exit Do
                Print(2, lig & vbLf)
                ' Compteur
                If lng_lig = Int(lng_lig / 1000) * 1000 Then
                    Count.Text = CStr(TopLines) & " / " & CStr(lng_lig)
                    Count.Refresh()
                End If
ligsuivante:
            Loop
            FileClose(1)
            FileClose(2)
        End If
        '
        '
        '
        Me.Cursor = System.Windows.Forms.Cursors.Default ' Arrow
        Title = "Completed filter procedure !"
        Msg = "VCF file " & Fich1 & vbCrLf
        Msg = Msg & "writen in VCF file " & Fich2 & vbCrLf
        Msg = Msg & Format(TopLines, "#,#") & " records kept / " & Format(lng_lig, "#,#") & vbCrLf
        DgDef = MsgBoxStyle.Information
        Response = MsgBox(Msg, DgDef, Title)
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default ' Arrow
        TELLAVEL_Main.PB1.Visible = False

        ' The form closes after the summary, so a new extraction starts from a freshly opened
        ' form.
        Close() ' Remove form
    End Sub
    ''' <summary>
    ''' Copies the header and the data lines of chr03 up to a fixed position. Any chromosome name
    ''' compared here is matched without regard to case, under Option Compare Text.
    ''' </summary>
    Private Sub Extract_Lines_CHR3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Extract_Lines_CHR3.Click
        ' --------------------------
        '   CONTROLE des risques et déclarations
        ' --------------------------
        If Not (Incl_Chloro.Checked Or Incl_Mito.Checked Or Incl_0.Checked Or Incl_chr.Checked) Then
            Title = "Procedure aborted !"
            Msg = "At least one include option must be checked" & vbCrLf
            Msg = Msg & "Please, modify values..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If
        Dim lng_lig As Long
        Dim lig As String
        Dim TopPosition As Long = 0
        ' Position limit for the slice; reading stops at the first chr03 record whose POS is
        ' greater than 420000.
        Dim VarPosition As Long = 420000
        Dim Ligne_Sortie As Long
        Input_File.Enabled = False
        FichVCF.Enabled = False
        Lancer.Enabled = False
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        If (FichVCFname.Text <> "No selected file...") Then
            FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
            FileOpen(2, Repert2 & "\" & Fich2, OpenMode.Output)
            Ligne_Sortie = 0
            Do Until EOF(1)
                lig = LineInput(1)
                lng_lig = lng_lig + 1
                ' lng_lig counts every line read, header included, and drives the progress display
                ' every 1,000 lines.
                If lng_lig = Int(lng_lig / 1000) * 1000 Then
                    Count.Text = CStr(Ligne_Sortie) & " / " & CStr(lng_lig)
                    Count.Refresh()
                End If
                If Strings.Left(lig, 1) = "#" Then
                Else
                    If UCase(Strings.Left(lig, 3)) = "CHR" Then
                        Dim champs() As String = Split(lig, vbTab)
                        ' POS (column 1) is read before the chromosome test, but lines of other
                        ' chromosomes jump past the limit test, so only a chr03 line can end the
                        ' loop.
                        TopPosition = CLng(champs(1))
                        If champs(0) = "chr03" Then
                            Ligne_Sortie += 1
                        Else
                            GoTo ligsuivante
                        End If
                    Else
                        GoTo ligsuivante
                    End If

                End If
                If TopPosition > VarPosition Then Exit Do
                Ligne_Sortie += 1
                Print(2, lig & vbLf)
ligsuivante:
            Loop
            FileClose(1)
            FileClose(2)
        End If
        '
        '
        '
        Me.Cursor = System.Windows.Forms.Cursors.Default ' Arrow
        Title = "Completed filter procedure !"
        Msg = "VCF file " & Fich1 & vbCrLf
        Msg = Msg & "writen in VCF file " & Fich2 & vbCrLf
        Msg = Msg & Format(Ligne_Sortie, "#,#") & " records kept / " & Format(Ligne_Sortie, "#,#") & vbCrLf
        DgDef = MsgBoxStyle.Information
        Response = MsgBox(Msg, DgDef, Title)
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default ' Arrow
        TELLAVEL_Main.PB1.Visible = False

        Close() ' Remove form
    End Sub
    '
    ' -------------------------------------------------------------------------------------
    '                     extraction filtrée des SNP et % d'inds renseignés
    '                           du fichier d Input
    ' -------------------------------------------------------------------------------------
    '
    '   
    Private Sub Lancer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lancer.Click
        ' Set when an AD list has more counts than the alleles allow and trimming is off; it ends
        ' the loop and skips the summary and the closing of the form.
        Dim TestErreurAllel As Boolean = False
        ' --------------------------
        '   CONTROLE des risques et déclarations
        ' --------------------------
        If Not (Incl_Chloro.Checked Or Incl_Mito.Checked Or Incl_0.Checked Or Incl_chr.Checked Or Incl_Scafold.Checked) Then
            Title = "Procedure aborted !"
            Msg = "At least one include option must be checked" & vbCrLf
            Msg = Msg & "Please, modify values..." & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If
        Dim ColG() As String
        Dim FiltC() As String
        Dim Col() As String
        Dim Fields() As String
        Dim Values() As String
        Dim Allel() As String
        Dim NbAllel As Integer
        Dim Nbcol As Long
        Dim FormatCol As Integer
        Dim Lig As String
        Dim ColDP As Short
        Dim Sauts1 As Long
        Dim Sauts2 As Long
        Dim SautsDepart As Long
        Dim ExistT As Integer
        Dim NbIndDepartC As Integer
        Dim NbIndDepartDP As Integer
        Dim TimeBegin As Date
        Dim TimeEnd As Date
        Dim ColAD As Short
        Dim ColNS As Short
        Dim i As Long
        Dim j As Long
        Dim k As Long
        Dim l As Short
        Dim Chrom As String
        Dim FilA() As String
        Dim FilAllel() As String
        Dim i9 As Long

        TimeBegin = TimeOfDay
        Input_File.Enabled = False
        FichVCF.Enabled = False
        Lancer.Enabled = False
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        ' Ex_CHR is normalised once so the per-line comparison below can use the trimmed,
        ' upper-cased chromosome name.
        Ex_CHR.Text = UCase(Trim(Ex_CHR.Text))
        If FichVCFname.Text <> "No selected file..." Then
            FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
            FileOpen(2, Repert2 & "\" & Fich2, OpenMode.Output)
            Sauts1 = 0
            Sauts2 = 0
            ' Header lines are written in their own branch: Suite, left on by an earlier run, must
            ' not write them again.
            Suite = False
            ' réécriture du fichier en ayant éliminé les erreurs et certains accessions
            Do Until EOF(1)
                Lig = LineInput(1)
                ' Every 10,000 data lines, file 2 is closed and reopened in Append mode, so the
                ' lines written so far reach the disk. Sauts1 <> 0 keeps this from happening
                ' before the first data line.
                If Sauts1 = Int(Sauts1 / 10000) * 10000 And Sauts1 <> 0 Then
                    Count.Text = Format(Sauts2, "#,#") & " / " & Format(Sauts1, "#,#")
                    Count.Refresh()
                    FileClose(2)
                    FileOpen(2, Repert2 & "\" & Fich2, OpenMode.Append)
                End If
                ' Unlike Extract_ACC_Click, every "#" line is printed here; only "#CHROM" is
                ' rewritten with the selected sample names.
                If Strings.Left(Lig, 1) = "#" Then
                    If Strings.Left(Lig, 6) = "#CHROM" Then
                        If NInd_Sel <> UNb Then
                            Col = Split(Lig & "", vbTab)
                            Nbcol = UBound(Col) + 1
                            UNb = Nbcol - 9
                            SautsDepart = NInd_Sel * Unit_Percent.SelectedItem / 100
                            Lig = Col(0)
                            For i = 1 To 8
                                Lig &= vbTab & Col(i)
                            Next
                            For i = 1 To UNb
                                If T_I_Sin.Ind2(i) = 1 Then
                                    Lig &= vbTab & Col(i + 8)
                                End If
                            Next
                        Else
                            SautsDepart = UNb * Unit_Percent.SelectedItem / 100
                        End If
                    End If
                    ' write in the filtered file
                    Print(2, Lig & vbLf)
                Else ' not start by # !!
                    Sauts1 += 1
                    Col = Split(Lig & "", vbTab)
                    If Incl_chr.Checked = False Then
                        ' Unticked, Incl_chr drops every chromosome starting with "CHR". Ticked
                        ' with a name in Ex_CHR, it keeps only lines whose chromosome equals that
                        ' name, which also drops lines of scaffolds, CHLORO and MITO.
                        If UCase(Strings.Left(Col(0), 3)) = "CHR" Then GoTo LigneSuivante
                    Else
                        If (Ex_CHR.Text = "") = False Then
                            If Trim(UCase(Col(0))) <> Ex_CHR.Text Then GoTo LigneSuivante
                        End If
                    End If
                    If Incl_Chloro.Checked = False Then
                        If UCase(Strings.Left(Col(0), 6)) = "CHLORO" Then
                            GoTo LigneSuivante
                        End If
                    End If
                    If Incl_Mito.Checked = False Then
                        If UCase(Strings.Left(Col(0), 4)) = "MITO" Then
                            GoTo LigneSuivante
                        End If
                    End If
                    If Incl_0.Checked = False Then
                        ' Because "chrUn_random" starts with "CHR", this test only has an effect
                        ' when Incl_chr is ticked.
                        If UCase(Strings.Left(Col(0), 12)) = "CHRUN_RANDOM" Then
                            GoTo LigneSuivante
                        End If
                    End If
                    If Incl_Scafold.Checked = False Then
                        If UCase(Strings.Left(Col(0), 8)) = "SCAFFOLD" Then
                            GoTo LigneSuivante
                        End If
                    Else
                        ' With Incl_Scafold ticked, scaffolds numbered up to 9 are kept and
                        ' renamed, and higher ones are dropped. "scaffold_3" reads 3 from position
                        ' 10 and becomes "chr03"; "scaffold_12" reads 12 and is skipped.
                        If UCase(Strings.Left(Col(0), 8)) = "SCAFFOLD" Then
                            If CDbl(Mid(Col(0), 10)) > 9 Then
                                GoTo LigneSuivante
                            Else
                                Col(0) = Replace(Col(0), "scaffold_", "chr0", 1, -1, CompareMethod.Text)
                            End If
                        End If
                    End If
                    ' The NS, DP and AD searches below work as in Extract_ACC_Click; NS read here
                    ' is the sample count used for the threshold when no re-evaluation takes
                    ' place.
                    FiltC = Split(Col(7), ";")
                    ' get NS field value
                    ColNS = -1
                    For i = 0 To UBound(FiltC)
                        If Strings.Left(FiltC(i), 3) = "NS=" Then
                            ColNS = i
                            NbIndDepartC = CInt(Mid(FiltC(ColNS), 4))
                            Exit For
                        End If
                    Next
                    ' get DP field value
                    ColDP = -1
                    For i = 0 To UBound(FiltC)
                        If Strings.Left(FiltC(i), 3) = "DP=" Then
                            ColDP = i
                            NbIndDepartDP = CInt(Mid(FiltC(ColDP), 4))
                            Exit For
                        End If
                    Next
                    ' Get ColAD field aligment
                    ' on récupère les éléments dans le champs FORMAT ( col(8)
                    ' s'il n'existe plus de champs "AD" on n'en tient pas compte
                    ColG = Split(Col(8), ":")
                    ColAD = -1
                    For i = 0 To (UBound(ColG))
                        If ColG(i) = "AD" Then
                            ColAD = i
                            Exit For
                        End If
                    Next
                    If ColAD = -1 Then GoTo LigneSuivante
                    Suite = True
                    ' Recount is needed for a subset or when INFO lacks NS or DP. Fields comes
                    ' from the raw line, so the scaffold rename is applied again to keep the new
                    ' CHROM.
                    If NInd_Sel <> UNb Or (ColNS = -1) Or (ColDP = -1) Then
                        ' Reevaluation of number of accesions and depth for the selection
                        Fields = Split(Lig & "", vbTab)
                        ' Vérifier "scaffold_"
                        If Incl_Scafold.Checked Then
                            If UCase(Strings.Left(Fields(0), 8)) = "SCAFFOLD" Then
                                Fields(0) = Replace(Fields(0), "scaffold_", "chr0", 1, -1, CompareMethod.Text)
                            End If
                        End If
                        NbIndDepartC = 0
                        NbIndDepartDP = 0
                        ' parcours de chaque accerssion
                        ' vefification de la conformité et du comptage des accesions et des profondeurs
                        For i = 1 To UNb
                            If T_I_Sin.Ind2(i) = 1 Then
                                ColG = Split(Fields(i + 8), ":")
                                ' A sample field shorter than FORMAT, such as a bare "./.", has no
                                ' AD and is neither counted nor added to DP.
                                If ColAD <= UBound(ColG) Then
                                    Values = Split(ColG(ColAD), ",")
                                    ' test existence
                                    If Values(0) = "." Then GoTo AccessionSuivante
                                    ExistT = 0
                                    ' comptage de la profondeur
                                    FormatCol = UBound(Values)
                                    For k = 0 To FormatCol
                                        If Len(Values(k)) > 0 Then
                                            ExistT += CInt(Values(k))
                                        End If
                                    Next
                                    If ExistT <> 0 Then
                                        NbIndDepartC += 1
                                        NbIndDepartDP += ExistT
                                    End If
                                End If
                            End If
AccessionSuivante:
                        Next
                        ' remise forcée au format VCF 4.2 15 champs fixsx min
                        ReDim Col(8 + NInd_Sel)
                        For i = 0 To 8
                            Col(i) = Fields(i)
                        Next
                        ' INFO "." becomes "NS=n;DP=d"; missing keys are appended to the existing
                        ' entries, for example "AC=2" becomes "AC=2;NS=4;DP=37".
                        If Fields(7) = "." Then
                            ColNS = 0
                        ElseIf ColNS = -1 Then
                            ColNS = UBound(FiltC) + 1
                            ReDim Preserve FiltC(ColNS)
                        End If
                        FiltC(ColNS) = "NS=" & NbIndDepartC
                        If ColDP = -1 Then
                            ColDP = UBound(FiltC) + 1
                            ReDim Preserve FiltC(ColDP)
                        End If
                        FiltC(ColDP) = "DP=" & NbIndDepartDP
                        Col(7) = Join(FiltC, ";")
                        ' Eliminate non selected accessions
                        i9 = 9
                        For i = 1 To UNb
                            If T_I_Sin.Ind2(i) = 1 Then
                                ' Si accession présente
                                Col(i9) = Fields(i + 8)
                                i9 += 1
                            End If
                        Next
                        ' Définition de la ligne
                        Lig = Join(Col, vbTab)
                    End If
                    ' On récupère les champs de la ligne, renamed chromosome included
                    Lig = Join(Col, vbTab)
                    Col = Split(Lig & "", vbTab)
                    ' test du nombre d'accessions conservées
                    If NbIndDepartC < SautsDepart Then Suite = False
                    If Suite = False Then GoTo LigneSuivante
                    ' Definition du allèles reference et variant
                    Chrom = UCase(Col(3))
                    Allel = Split(Col(4), ",")
                    If Len(Chrom) <> 1 Then GoTo LigneSuivante
                    If Chrom <> "A" And Chrom <> "C" And Chrom <> "G" And Chrom <> "T" Then GoTo LigneSuivante

                    ' An ALT of "." or one starting with "*" sets Suite to False, and the line is
                    ' not written.
                    If Allel(0) = "." Or Allel(0) = "*" Then
                        ' si il n'y a pas d'alleles on choisit le suivant
                        Suite = False
                    Else
                        ' Each allel must be composed of one letter of the set A>T
                        ' Compting the * star allel if exist
                        ' If * must erased, Allel indice is saved
                        Dim Staralel As Short = -1
                        For i = 0 To UBound(Allel)
                            Allel(i) = UCase(Allel(i))
                            If Len(Allel(i)) <> 1 Then
                                Suite = False
                                Exit For
                            End If
                            If Allel(i) <> "A" And Allel(i) <> "C" And Allel(i) <> "G" And Allel(i) <> "T" And Allel(i) <> "*" Then
                                Suite = False
                                Exit For
                            End If
                            If Allel(i) = "*" Then
                                ' With Star_Exclude ticked, any line carrying a "*" allele is
                                ' dropped.
                                If Star_Exclude.Checked = True Then
                                    Suite = False
                                    Exit For
                                Else
                                    Staralel = i
                                    ' In each sample's AD the star's count sits at Staralel + 1,
                                    ' after the REF count. With ALT "T,*", AD "6,2,0" loses the
                                    ' zero and becomes "6,2". AD "6,2,3" has star reads, so the
                                    ' whole AD is replaced by "."; other subfields are kept.
                                    For k = 1 To NInd_Sel
                                        FilAllel = Split(Col(k + 8), ":")
                                        ' A bare "./." without AD, or an AD without the star's
                                        ' count, has nothing to remove.
                                        If ColAD > UBound(FilAllel) Then Continue For
                                        FilA = Split(FilAllel(ColAD), ",")
                                        ' A sample whose AD is "." is already missing.
                                        If FilA(0) = "." Or Staralel + 1 > UBound(FilA) Then Continue For
                                        If CDbl(FilA(Staralel + 1)) > 0 Then
                                            FilAllel(ColAD) = "."
                                        Else
                                            For l = Staralel + 1 To UBound(FilA) - 1
                                                FilA(l) = FilA(l + 1)
                                            Next
                                            ReDim Preserve FilA(UBound(FilA) - 1)
                                            FilAllel(ColAD) = Join(FilA, ",")
                                        End If
                                        Col(k + 8) = Join(FilAllel, ":")
                                    Next
                                End If
                            End If
                        Next
                        ' The star entry is shifted out of ALT: "T,*" becomes "T" and "*,G"
                        ' becomes "G". Col(4) and Lig are rebuilt with the shorter list.
                        If Staralel > -1 Then
                            If Staralel < UBound(Allel) Then
                                For i = Staralel To UBound(Allel) - 1
                                    Allel(i) = Allel(i + 1)
                                Next
                            End If
                            ReDim Preserve Allel(UBound(Allel) - 1)
                            Col(4) = Join(Allel, ",")
                            Lig = Join(Col, vbTab)
                        End If
                    End If
                    If Suite = True Then
                        ' Definition du nombre d'allel présent du SNP
                        NbAllel = UBound(Allel) + 1
                        For j = 1 To NInd_Sel
                            ColG = Split(Col(j + 8), ":")
                            If ColAD <= UBound(ColG) Then
                                Values = Split(ColG(ColAD), ",")
                                ' test existence
                                If Values(0) = "." Then GoTo AccessionSuivante_3
                                ' verification of the allels or star number is > NbAllel
                                If UBound(Values) > NbAllel Then
                                    Suite = False
                                    Exit For
                                End If
                            End If
AccessionSuivante_3:
                        Next

                        ' A count mismatch is repaired only when Suppl_Allel is ticked: each AD is
                        ' cut to NbAllel + 1 entries, "6,2,1" to "6,2", and the line is kept.
                        ' Without it, the line is reported and processing stops.
                        If Suite = False Then
                            ReDim FilAllel(0)
                            ' adaptation du nombre d'allèles dans les infos indiduelles
                            If (Suppl_Allel.Checked) Then
                                ' parcours des individus selectionnés
                                ' élimination des données supplémentaires dans AD
                                For j = 1 To NInd_Sel
                                    ColG = Split(Col(j + 8), ":")
                                    ' If ColAD > UBound of ColG() then
                                    ' on a not AD format.
                                    If ColAD <= UBound(ColG) Then
                                        FilAllel = Split(ColG(ColAD), ",")
                                        ' if invalid format
                                        If FilAllel(0) = "." Then GoTo AccessionSuivante_4
                                        ' si le nombre d'alleles dépasse nbAllel
                                        If UBound(FilAllel) > NbAllel Then
                                            ReDim Preserve FilAllel(NbAllel)
                                            ColG(ColAD) = Join(FilAllel, ",")
                                            Col(j + 8) = Join(ColG, ":")
                                        End If
                                    End If
AccessionSuivante_4:
                                Next
                                Lig = Join(Col, vbTab)
                                Suite = True
                            Else
                                Title = "ERROR in file !"
                                Msg = "VCF file " & Fich1 & vbCrLf
                                Msg = Msg & "contains error(s) in allel counts" & vbCrLf
                                Msg = Msg & "In line: " & Col(0) & "-" & Col(1) & vbCrLf
                                Msg = Msg & "there is " & NbAllel + 1 & " described allels and in accessions  there is " & UBound(FilAllel) + 1 & " counts !"
                                DgDef = MsgBoxStyle.Critical
                                Response = MsgBox(Msg, DgDef, Title)
                                Msg = ""
                                TestErreurAllel = True
                            End If
                        End If
                    End If
                End If ' End if of "first char line is # or not" test
                If Suite = True Then
                    Sauts2 += 1
                    Print(2, Lig & vbLf)
                End If
                ' The failing line is not written because Suite is still False; the loop then ends
                ' with both files closed below.
                If TestErreurAllel = True Then Exit Do
LigneSuivante:
            Loop
            FileClose(1)
            FileClose(2)
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default ' Arrow
        Input_File.Enabled = True
        FichVCF.Enabled = True
        Lancer.Enabled = True
        ' After an allele-count error, the form stays open with its buttons re-enabled, and the
        ' summary is not shown.
        If TestErreurAllel = True Then Exit Sub
        TimeEnd = TimeOfDay
        Title = "Completed filter procedure !"
        Msg = "VCF file " & Fich1 & vbCrLf
        Msg = Msg & "writen in VCF file " & Fich2 & vbCrLf
        Msg = Msg & Format(Sauts2, "#,#") & " records kept / " & Format(Sauts1, "#,#") & vbCrLf
        Msg = Msg & " in time of: " & Format(Date.FromOADate(TimeEnd.ToOADate - TimeBegin.ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.Information
        Response = MsgBox(Msg, DgDef, Title)
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default ' Arrow
        TELLAVEL_Main.PB1.Visible = False
        Close()
    End Sub
    Private Sub Unit_Percent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Unit_Percent.SelectedIndexChanged
        ' The threshold is part of the proposed output name, so changing it rebuilds both names
        ' and resets their folders to the input folder.
        Call Set_OutputFile_Name()
    End Sub
    '
    ' -------------------------------------------------------------------------------------
    '                     Sélection d'individus de départ
    ' -------------------------------------------------------------------------------------
    '
    '
    Private Sub Select_Ind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Select_Ind.Click
        ' -------------------------
        '    init Types et constantes !!
        ' ------------------------
        NomFich = Fich1
        Annul = True
        T_Appelant = "Filter_VCF_to_SNPVCF"
        SelectionI.Show()
    End Sub
    '
    ' -------------------------------------------------------------------------------------
    '                     traitement du Changement de nomfichier
    ' -------------------------------------------------------------------------------------
    '
    Private Sub FichVCFname_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FichVCFname.Click
    End Sub
End Class
