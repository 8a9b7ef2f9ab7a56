Option Compare Text
''' <summary>
''' Writes the genotypes (GT) of the selected accessions of a VCF file to a tab-separated table.
''' </summary>
Partial Friend Class SNP_TXT
    Dim Fich1, Fich2 As String
    Dim Repert1, Repert2 As String
    ''' <summary>
    ''' True until the first Shown, which opens the VCF chooser at once.
    ''' </summary>
    Dim Init As Boolean
    Dim SelectionI As New Choix_Individus
    ''' <summary>
    ''' A copy of the shared selection, kept to restore it when the chooser is cancelled.
    ''' </summary>
    Dim T_I_Sin_L As Déclarations.T_SIndividus
    Dim NInd_Sel As Integer

    Public Sub Retour_Select_Ind()
        ' Annul is set True before the chooser opens, so the earlier selection is restored unless
        ' the choice was validated.
        If Annul Then
            Copy_Sel_I(T_I_Sin, T_I_Sin_L)
        Else
            NInd_Sel = 0
            For i As Integer = 1 To UNb
                NInd_Sel += T_I_Sin.Ind2(i)
            Next
            Copy_Sel_I(T_I_Sin_L, T_I_Sin)
            Ind_Sel.Text = CStr(NInd_Sel) & "/" & CStr(UNb)
        End If
    End Sub

    Private Sub Input_File_Click(sender As System.Object, e As System.EventArgs) Handles Input_File.Click
        Dim Ext As String = ""
        ' The later steps stay disabled until a new VCF has been read.
        Select_Ind.Enabled = False : Output_File.Enabled = False : Run_Procs.Enabled = False
        File_VCF.Text = "No selected file..." : File_TXT.Text = "No selected file..."
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Dim Retour As Integer
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub
        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, Ext)
        Lect_VCF_Acc(Repert1 & "\" & Fich1, Retour)
        If Retour <> 0 Then Exit Sub
        SelectionI.Dispose() : SelectionI = New Choix_Individus
        SelectionI.MdiParent = TELLAVEL_Main
        ' Every accession starts selected, and that state is saved as the restore point.
        NInd_Sel = UNb
        Ind_Sel.Text = NInd_Sel & "/" & UNb
        Copy_Sel_I(T_I_Sin_L, T_I_Sin)
        Repert2 = Repert1 : File_VCF.Text = Fich1
        Select_Ind.Enabled = True : Output_File.Enabled = True
    End Sub

    Private Sub Select_Ind_Click(sender As Object, e As System.EventArgs) Handles Select_Ind.Click
        NomFich = Fich1
        ' T_Appelant names this form to the chooser. Annul starts True, so a chooser closed
        ' without validating restores the saved selection.
        Annul = True
        T_Appelant = "SNP_TXT"
        SelectionI.Show()
    End Sub

    Private Sub Output_File_Click(sender As System.Object, e As System.EventArgs) Handles Output_File.Click
        Dim Ext As String = ""
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Text tabulated file (.txt)|*.txt"
        Fich_Opt.InitDir = Repert2
        ' The default output name is "pop_SNP.txt" for "pop.vcf".
        Fich_Opt.FileName = Mid(Fich1, 1, InStrRev(Fich1, ".") - 1) & "_SNP.txt"
        Fich_Opt.RequireExt = "txt"
        Fich_Opt.DialogTitle = "Choose the genotypes file to create..."
        Fich_Opt.Ecrit = True
        Dim N As Integer
        Chx_Fichier(Fich_Opt, N)
        If N <> 0 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, Ext)
        File_TXT.Text = Fich2
        Run_Procs.Enabled = True
    End Sub

    Private Sub Run_Procs_Click(sender As System.Object, e As System.EventArgs) Handles Run_Procs.Click
        Dim Time0 As DateTime = TimeOfDay
        Dim N_Pos As Long
        Dim Col(), Fmt(), Gt() As String
        Dim Ligne, S As String
        Dim IGT As Integer
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        Dim NF As Integer = FreeFile()
        FileOpen(NF, Repert2 & "\" & Fich2, OpenMode.Output)
        Dim Num_Fich As Integer = FreeFile()
        FileOpen(Num_Fich, Repert1 & "\" & Fich1, OpenMode.Input)
        ' The title line has the four site columns, then one column per selected accession in VCF
        ' order.
        S = "CHROM" & vbTab & "POS" & vbTab & "REF" & vbTab & "ALT"
        For i As Integer = 1 To UNb
            If T_I_Sin.Ind2(i) = 1 Then S &= vbTab & UName(i)
        Next
        PrintLine(NF, S)
        Do While Not EOF(Num_Fich)
            Ligne = LineInput(Num_Fich)
            If Strings.Left(Ligne, 1) = "#" Or Ligne = "" Then Continue Do
            Col = Split(Ligne, vbTab)
            Fmt = Split(Col(8), ":")
            IGT = Array.IndexOf(Fmt, "GT")
            ' A data line whose FORMAT has no GT is skipped: it is neither written nor counted.
            If IGT < 0 Then Continue Do
            S = Col(0) & vbTab & Col(1) & vbTab & Col(3) & vbTab & Col(4)
            For i As Integer = 1 To UNb
                If T_I_Sin.Ind2(i) = 1 Then
                    ' Sample i is column 8 + i, and its GT subfield is written as is: "0/1:12"
                    ' under GT:DP gives "0/1". A sample with fewer subfields than GT's position
                    ' gets ".".
                    Gt = Split(Col(8 + i), ":")
                    If IGT <= UBound(Gt) Then S &= vbTab & Gt(IGT) Else S &= vbTab & "."
                End If
            Next
            PrintLine(NF, S)
            N_Pos += 1
            ' Progress is shown only every 10,000 written lines.
            If N_Pos Mod 10000 = 0 Then
                Count.Text = Col(0) & " / " & Col(1) & vbCrLf & Format(N_Pos, "N0")
                Count.Refresh()
            End If
        Loop
        FileClose(Num_Fich)
        FileClose(NF)
        Count.Text = Format(N_Pos, "N0") & " positions"
        TELLAVEL_Main.Cursor = Cursors.Default
        Title = "Completed SNP export !"
        Msg = "Genotypes of " & NInd_Sel & " accessions of VCF file " & Fich1 & vbCrLf
        Msg &= "writen in file " & Fich2 & vbCrLf
        Msg &= Format(N_Pos, "#,0") & " positions" & vbCrLf
        ' The elapsed time is the difference between two times of day, formatted as hours, minutes
        ' and seconds.
        Msg &= " in time of: " & Format(Date.FromOADate(TimeOfDay.ToOADate - Time0.ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.OkOnly + vbInformation
        Response = MsgBox(Msg, DgDef, Title)
    End Sub

    Private Sub SNP_TXT_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If Init Then
            Init = False
            Input_File_Click(Input_File, New System.EventArgs)
        End If
    End Sub

    Private Sub SNP_TXT_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The form is placed at the top left. Init is set here so that Shown opens the VCF chooser
        ' once.
        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
        Me.Top = 0
        Me.Left = 0
        Init = True
    End Sub
End Class
