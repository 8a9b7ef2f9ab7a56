Option Compare Text
''' <summary>
''' Writes the CHROM, POS, REF and ALT of every data line of a VCF file to a tab-separated file.
''' </summary>
Partial Friend Class VCF_Pos
    Private Fich1, Fich2 As String
    Private Repert1, Repert2 As String
    ''' <summary>
    ''' True from Load until the first Shown, which then opens the VCF chooser.
    ''' </summary>
    Private init As Boolean

    Private Sub Run_Procs_Click(sender As System.Object, e As System.EventArgs) Handles Run_Procs.Click
        Dim Time0 As DateTime = TimeOfDay
        Dim N_Pos As Long
        Dim Chaine1() As String
        Dim ch1 As String
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        Dim NF As Integer = FreeFile()
        ' Both files are handled line by line, so the VCF is never held whole in memory.
        FileOpen(NF, Repert2 & "\" & Fich2, OpenMode.Output)
        Dim Num_Fich As Integer = FreeFile()
        FileOpen(Num_Fich, Repert1 & "\" & Fich1, OpenMode.Input)
        PrintLine(NF, "CHROM" & vbTab & "POS" & vbTab & "REF" & vbTab & "ALT")
        Do While Not EOF(Num_Fich)
            ch1 = LineInput(Num_Fich)
            ' Lines starting with "#" and empty lines are skipped. Every other line is taken as
            ' data with at least five tab-separated fields.
            If Microsoft.VisualBasic.Left(ch1, 1) = "#" Or ch1 = "" Then Continue Do
            Chaine1 = Split(ch1, vbTab)
            ' Columns 0, 1, 3 and 4 are CHROM, POS, REF and ALT, so ID in column 2 is dropped.
            PrintLine(NF, Chaine1(0) & vbTab & Chaine1(1) & vbTab & Chaine1(3) & vbTab & Chaine1(4))
            N_Pos += 1
            ' The progress label is refreshed only every 10,000 written lines.
            If N_Pos Mod 10000 = 0 Then
                Count.Text = Chaine1(0) & " / " & Chaine1(1) & vbCrLf & Format(N_Pos, "N0")
                Count.Refresh()
            End If
        Loop
        FileClose(Num_Fich)
        FileClose(NF)
        Count.Text = Format(N_Pos, "N0") & " positions"
        TELLAVEL_Main.Cursor = Cursors.Default
        Title = "Completed positions extraction !"
        Msg = "Positions and bases of VCF file " & Fich1 & vbCrLf
        Msg &= "writen in file " & Fich2 & vbCrLf
        Msg &= Format(N_Pos, "#,0") & " positions" & vbCrLf
        ' The elapsed time is the difference between two times of day, shown as hours, minutes and
        ' seconds.
        Msg &= " in time of: " & Format(Date.FromOADate(TimeOfDay.ToOADate - Time0.ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.OkOnly + vbInformation
        Response = MsgBox(Msg, DgDef, Title)
    End Sub

    Private Sub Input_File_Click(sender As System.Object, e As System.EventArgs) Handles Input_File.Click
        Dim Ext As String = ""
        Run_Procs.Enabled = False
        Output_File.Enabled = False
        File_VCF.Text = "No selected file..."
        File_Pos.Text = "No selected file..."
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Dim N As Integer
        Chx_Fichier(Fich_Opt, N)
        If N <> 0 Then Exit Sub
        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, Ext)
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
        ' Only the first line is read to check the format. An empty file gives "" and is refused
        ' as not VCF.
        Dim Ch1 As String = If(EOF(1), "", LineInput(1))
        FileClose(1)
        If Microsoft.VisualBasic.Left(Ch1, 17) <> "##fileformat=VCFv" Then
            Msg_Not_VCF(Repert1 & "\" & Fich1)
            Exit Sub
        End If
        ' The output dialog opens in the VCF's folder by default.
        Repert2 = Repert1
        File_VCF.Text = Fich1
        Output_File.Enabled = True
    End Sub

    Private Sub Output_File_Click(sender As System.Object, e As System.EventArgs) Handles Output_File.Click
        Dim Ext As String = ""
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Text tabulated file (.txt)|*.txt"
        Fich_Opt.InitDir = Repert2
        ' The default output name is "pop_Pos.txt" for "pop.vcf".
        Fich_Opt.FileName = Mid(Fich1, 1, InStrRev(Fich1, ".") - 1) & "_Pos.txt"
        Fich_Opt.RequireExt = "txt"
        Fich_Opt.DialogTitle = "Choose the positions file to create..."
        Fich_Opt.Ecrit = True
        Dim N As Integer
        Chx_Fichier(Fich_Opt, N)
        If N <> 0 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, Ext)
        File_Pos.Text = Fich2
        Run_Procs.Enabled = True
    End Sub

    Private Sub VCF_Pos_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If init Then
            init = False
            Input_File_Click(Input_File, New System.EventArgs)
        End If
    End Sub

    Private Sub VCF_Pos_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The form is placed at the top left. init is set here so that Shown opens the file choice
        ' once.
        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
        Me.Top = 0
        Me.Left = 0
        init = True
    End Sub
End Class
