Option Compare Text
''' <summary>
''' Applies the specific alleles found by "Search specific alleles" (a -SpAl.vcf) to the accessions
''' of a population VCF: for each site of both files, each selected accession gets "n0-n1-...":
''' n_g counts its alleles on group g's specific base, n0 its other called alleles. The .SpAl it
''' writes is read by "Specific alleles representation", "Chromosome segmentation" and
''' "Concatenate 'SpAl' files".
''' </summary>
Partial Friend Class SNP_SpecAll_Ident
    ''' <summary>
    ''' Fich1 and Repert1 are the population VCF, 2 the ploidy configuration, 3 the -SpAl.vcf and 4
    ''' the output .SpAl. Each name and folder pair is split by NOMFICHIER.
    ''' </summary>
    Dim Fich1, Fich2, Fich3, Fich4 As String
    Dim Repert1, Repert2, Repert3, Repert4 As String
    ''' <summary>
    ''' Set on Load and cleared at the first Shown, which opens the VCF chooser once.
    ''' </summary>
    Dim Init As Boolean
    Dim SelectionI As New Choix_Individus
    ''' <summary>
    ''' A saved copy of the shared selection T_I_Sin, put back when the chooser is cancelled.
    ''' </summary>
    Dim T_I_Sin_L As Déclarations.T_SIndividus
    ''' <summary>
    ''' The number of accessions with Ind2 = 1, which are the only ones given an output column.
    ''' </summary>
    Dim NInd_Sel As Integer

    ''' <summary>
    ''' Copy_Sel_I copies its second argument into its first. Only Ind2 = 1 is counted, so
    ''' accessions excluded by a ploidy configuration (Ind2 = 2) stay out of the count.
    ''' </summary>
    Public Sub Retour_Select_Ind()
        If Annul Then
            Copy_Sel_I(T_I_Sin, T_I_Sin_L)
        Else
            NInd_Sel = 0
            For K As Integer = 1 To UNb
                If T_I_Sin.Ind2(K) = 1 Then NInd_Sel += 1
            Next
            Copy_Sel_I(T_I_Sin_L, T_I_Sin)
            Ind_Sel.Text = NInd_Sel & "/" & UNb
        End If
    End Sub

    Private Sub Input_File_Click(sender As System.Object, e As System.EventArgs) Handles Input_File.Click
        Dim Ext As String = ""
        ' Every step after the VCF is disabled, so a new input makes the other files be chosen
        ' again.
        For Each B In {PLC_File, Select_Ind, SpAl_File, Output_File, Run_Procs}
            B.Enabled = False
        Next
        File_VCF.Text = "No selected file..." : File_PLC.Text = "No selected file..."
        File_SpAl.Text = "No selected file..." : File_Out.Text = "No selected file..."
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the population VCF file to read"
        Dim Retour As Integer
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub
        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, Ext)
        Lect_VCF_Acc(Repert1 & "\" & Fich1, Retour)
        If Retour <> 0 Then Exit Sub
        ' The old chooser is disposed and a fresh one is made for the newly read accessions.
        SelectionI.Dispose() : SelectionI = New Choix_Individus
        SelectionI.MdiParent = TELLAVEL_Main
        ' A new VCF starts with every accession counted as selected, and that state is saved as
        ' the fallback for a cancelled choice.
        NInd_Sel = UNb
        Ind_Sel.Text = NInd_Sel & "/" & UNb
        Copy_Sel_I(T_I_Sin_L, T_I_Sin)
        ' Later dialogs open in the VCF's folder by default.
        Repert2 = Repert1 : Repert3 = Repert1 : Repert4 = Repert1
        File_VCF.Text = Fich1
        PLC_File.Enabled = True : Select_Ind.Enabled = True : SpAl_File.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads the accessions that a ploidy configuration excludes (the line after the count line
    ''' that follows "## - Accessions:") and marks them unconsidered (Ind2 = 2).
    ''' </summary>
    Private Sub PLC_File_Click(sender As System.Object, e As System.EventArgs) Handles PLC_File.Click
        Dim Ext As String = ""
        Dim Ligne As String, V() As String
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Plody configuration file (.plc)|*.plc"
        Fich_Opt.InitDir = Repert2
        Fich_Opt.RequireExt = "plc"
        Fich_Opt.DialogTitle = "Choose plc file to read..."
        Dim Retour As Integer
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, Ext)
        FileOpen(1, Repert2 & "\" & Fich2, OpenMode.Input)
        While Not EOF(1)
            Ligne = LineInput(1)
            ' Reading stops at the description section, so only the lines before it are searched.
            If Ligne = "## Ploidy configuration description:" Then Exit While
            If Strings.Left(Ligne, 17) = "## - Accessions:" Then
                Ligne = LineInput(1)
                ' A line saying all accessions are kept means none is excluded. Otherwise one line
                ' is skipped, and the next, split on tabs, lists the excluded names from its
                ' second field on.
                If InStr(Ligne, "All accessions kept on:") = 0 Then
                    LineInput(1)
                    V = Split(LineInput(1), vbTab)
                    For I As Integer = 1 To UBound(V)
                        For Ind As Integer = 1 To UNb
                            ' Names match ignoring case under Option Compare Text. A listed name
                            ' that is not in the VCF is ignored.
                            If UName(Ind) = V(I) Then T_I_Sin.Ind2(Ind) = 2
                        Next
                    Next
                End If
            End If
        End While
        FileClose(1)
        ' The selection is recounted after marking, and the new state is saved as the fallback for
        ' the chooser.
        NInd_Sel = 0
        For Ind As Integer = 1 To UNb
            If T_I_Sin.Ind2(Ind) = 1 Then NInd_Sel += 1
        Next
        Copy_Sel_I(T_I_Sin_L, T_I_Sin)
        Ind_Sel.Text = NInd_Sel & "/" & UNb
        File_PLC.Text = Fich2
    End Sub

    Private Sub Select_Ind_Click(sender As Object, e As System.EventArgs) Handles Select_Ind.Click
        NomFich = Fich1
        ' Annul starts True, so closing the chooser without validating restores the saved
        ' selection in Retour_Select_Ind.
        Annul = True
        T_Appelant = "SNP_SpecAll_Ident"
        SelectionI.Show()
    End Sub

    Private Sub SpAl_File_Click(sender As System.Object, e As System.EventArgs) Handles SpAl_File.Click
        Dim Ext As String = ""
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Specific alleles VCF file (-SpAl.vcf)|*-SpAl.vcf"
        Fich_Opt.InitDir = Repert3
        Fich_Opt.DialogTitle = "Choose the specific alleles VCF file to apply"
        Dim Retour As Integer
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub
        Fich3 = Fich_Opt.FileName
        NOMFICHIER(Fich3, Repert3, Fich3, Ext)
        File_SpAl.Text = Fich3
        ' The output can be chosen only once the specific-alleles file is set.
        Output_File.Enabled = True
    End Sub

    Private Sub Output_File_Click(sender As System.Object, e As System.EventArgs) Handles Output_File.Click
        Dim Ext As String = ""
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Specific alleles file (.SpAl)|*.SpAl"
        Fich_Opt.InitDir = Repert4
        ' The default name comes from the VCF's name: "pop.vcf" gives "pop-Ident.SpAl".
        Fich_Opt.FileName = Mid(Fich1, 1, InStrRev(Fich1, ".") - 1) & "-Ident.SpAl"
        Fich_Opt.RequireExt = "SpAl"
        Fich_Opt.DialogTitle = "Choose the specific alleles file to create..."
        Fich_Opt.Ecrit = True
        Dim N As Integer
        Chx_Fichier(Fich_Opt, N)
        If N <> 0 Then Exit Sub
        Fich4 = Fich_Opt.FileName
        NOMFICHIER(Fich4, Repert4, Fich4, Ext)
        File_Out.Text = Fich4
        Run_Procs.Enabled = True
    End Sub

    ''' <summary>The base of the first allele of a genotype ("1/1" gives the first ALT base).</summary>
    Private Function Base_Of(Gt As String, Ref As String, Alt() As String) As String
        ' "|" and "/" are treated alike and only the first allele is used. A single allele such as
        ' "2" also works, which is how Run_Procs resolves each allele.
        Dim A As String = Split(Replace(Gt, "|", "/"), "/")(0)
        If A = "." Then Return ""
        ' 0 is REF and k is the k-th ALT: with ALT "G,T", "2/1" gives "T".
        If CInt(A) = 0 Then Return Ref
        Return Alt(CInt(A) - 1)
    End Function

    Private Sub Run_Procs_Click(sender As System.Object, e As System.EventArgs) Handles Run_Procs.Click
        Dim Time0 As DateTime = TimeOfDay
        Dim Ligne, S As String
        Dim Col(), Al(), Alt() As String
        Dim NGr, IGT, Nb() As Integer
        Dim N_Pos As Long
        ' Holds the sites of the -SpAl.vcf keyed by "CHROM<tab>POS", with the whole file kept in
        ' memory. Only the first line of a repeated site is kept, and a VB Collection compares
        ' keys ignoring case.
        Dim Sites As New Collection
        TELLAVEL_Main.Cursor = Cursors.WaitCursor

        ' The -SpAl.vcf: group columns after column 9 and, for each site, each group's genotype.
        Dim NS As Integer = FreeFile()
        FileOpen(NS, Repert3 & "\" & Fich3, OpenMode.Input)
        S = "#CHROM" & vbTab & "POS" & vbTab & "REF" & vbTab & "ALT"
        Do While Not EOF(NS)
            Ligne = LineInput(NS)
            If Strings.Left(Ligne, 6) = "#CHROM" Then
                Col = Split(Ligne, vbTab)
                ' Columns 9 onward of the #CHROM line are the groups: 11 columns give NGr = 2,
                ' each titled "SP-All_<group>" in the output.
                NGr = UBound(Col) - 8
                For G As Integer = 1 To NGr
                    S &= vbTab & "SP-All_" & Col(8 + G)
                Next
            ElseIf Strings.Left(Ligne, 1) <> "#" And InStr(Ligne, vbTab) > 0 Then
                Col = Split(Ligne, vbTab)
                If Not Sites.Contains(Col(0) & vbTab & Col(1)) Then Sites.Add(Col, Col(0) & vbTab & Col(1))
            End If
        Loop
        FileClose(NS)
        ' There is one output column per selected accession, in VCF order.
        For Ind As Integer = 1 To UNb
            If T_I_Sin.Ind2(Ind) = 1 Then S &= vbTab & UName(Ind)
        Next

        Dim NF As Integer = FreeFile()
        FileOpen(NF, Repert4 & "\" & Fich4, OpenMode.Output)
        PrintLine(NF, "## " & DateString & " - " & TimeString)
        PrintLine(NF, "## Population VCF file: " & Repert1 & Fich1)
        PrintLine(NF, "## Specific alleles VCF file: " & Repert3 & Fich3)
        PrintLine(NF, S)

        Dim NP As Integer = FreeFile()
        FileOpen(NP, Repert1 & "\" & Fich1, OpenMode.Input)
        ' The population VCF is streamed, and a site is written only if it is also in the
        ' -SpAl.vcf, so the output holds the sites common to both.
        Do While Not EOF(NP)
            Ligne = LineInput(NP)
            If Strings.Left(Ligne, 1) = "#" Or Ligne = "" Then Continue Do
            Col = Split(Ligne, vbTab)
            If Not Sites.Contains(Col(0) & vbTab & Col(1)) Then Continue Do
            Dim Sp() As String = CType(Sites(Col(0) & vbTab & Col(1)), String())
            Dim SpAlt() As String = Split(Sp(4), ",")
            ' GrBase(G) is the base of group G's first allele, or "" when that genotype is
            ' uncalled.
            Dim GrBase(NGr) As String
            ' REF and ALT are the -SpAl.vcf's, the ones its group genotypes refer to.
            S = Col(0) & vbTab & Col(1) & vbTab & Sp(3) & vbTab & Sp(4)
            For G As Integer = 1 To NGr
                S &= vbTab & Sp(8 + G)
                GrBase(G) = Base_Of(Sp(8 + G), Sp(3), SpAlt)
            Next
            ' The accession's alleles are turned into bases with the population VCF's own REF and
            ' ALT. Comparing bases makes the counts hold even where the two files order ALT
            ' differently.
            Alt = Split(Col(4), ",")
            IGT = Array.IndexOf(Split(Col(8), ":"), "GT")
            For Ind As Integer = 1 To UNb
                If T_I_Sin.Ind2(Ind) <> 1 Then Continue For
                ' Sample Ind is in column 8 + Ind. Without a GT field, every accession gets ".".
                Al = Split(Replace(If(IGT < 0, ".", Split(Col(8 + Ind), ":")(IGT)), "|", "/"), "/")
                ReDim Nb(NGr)
                Dim Called As Boolean = False
                For Each A As String In Al
                    If A = "." Then Continue For
                    Called = True
                    Dim B As String = Base_Of(A, Col(3), Alt)
                    Dim Found As Boolean = False
                    ' An allele counts for every group that shares its base, and goes to n0 only
                    ' if no group does: GT "0/1/1" with REF A, ALT T, group 1 base T and group 2
                    ' base A gives "0-2-1".
                    For G As Integer = 1 To NGr
                        If B = GrBase(G) Then Nb(G) += 1 : Found = True
                    Next
                    If Not Found Then Nb(0) += 1
                Next
                ' An accession with no called allele is written ".". Otherwise its NGr + 1 counts
                ' are joined by "-".
                If Called Then S &= vbTab & Join(Array.ConvertAll(Nb, Function(x) CStr(x)), "-") Else S &= vbTab & "."
            Next
            PrintLine(NF, S)
            N_Pos += 1
            ' The progress label is updated only every 10,000 written sites.
            If N_Pos Mod 10000 = 0 Then
                Count.Text = Col(0) & " / " & Col(1) & vbCrLf & Format(N_Pos, "N0")
                Count.Refresh()
            End If
        Loop
        FileClose(NP)
        FileClose(NF)
        Count.Text = Format(N_Pos, "N0") & " positions"
        TELLAVEL_Main.Cursor = Cursors.Default
        Title = "Specific alleles applied to population !"
        Msg = "Specific alleles of file " & Fich3 & vbCrLf
        Msg &= "applied to " & NInd_Sel & " accessions of VCF file " & Fich1 & vbCrLf
        Msg &= "writen in file " & Fich4 & vbCrLf
        Msg &= Format(N_Pos, "#,0") & " positions" & vbCrLf
        ' The elapsed time is the difference between two times of day, shown as hours, minutes and
        ' seconds.
        Msg &= " in time of: " & Format(Date.FromOADate(TimeOfDay.ToOADate - Time0.ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.OkOnly + vbInformation
        Response = MsgBox(Msg, DgDef, Title)
    End Sub

    Private Sub SNP_SpecAll_Ident_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If Init Then
            Init = False
            Input_File_Click(Input_File, New System.EventArgs)
        End If
    End Sub

    Private Sub SNP_SpecAll_Ident_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
        ' The form is placed at the top left. Init is set here so that Shown opens the file choice
        ' once.
        Me.Top = 0
        Me.Left = 0
        Init = True
    End Sub
End Class
