' Cleans a consensus VCF file by copying it to a new file in which no data line has more
' tab-separated columns than the #CHROM header line. Loading the form sets a flag, and the first
' Shown event uses it to open the input picker once. Choosing a valid input enables the output
' picker, and choosing a distinct output name enables the run button. The run step reads the names
' and folders that the two pickers stored in the shared fields.
Option Compare Text
Partial Friend Class Clean_Cons
    Private Fich1, Fich2, NFich As String
    Private Repert1, Repert2 As String
    Private FichLog As String
    Private Num_Fich As Integer
    Private init As Boolean
    Private NF As Integer


    ''' <summary>
    ''' Makes one streaming pass over the file: it copies header lines, then trims each data line to
    ''' the header's column count.
    ''' </summary>
    Private Sub Run_Procs_Click(sender As System.Object, e As System.EventArgs) Handles Run_Procs.Click
        Dim Time0 As DateTime = TimeOfDay
        Dim N_Aligns, N_lues As Long
        Dim dtime As Date
        Dim Chaine1() As String
        Dim Num_Col As Integer
        Dim NF, Num_Fich As Integer
        Dim ch1 As String
        Num_Col = 0
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        NF = FreeFile()
        FileOpen(NF, Repert2 & "\" & Fich2, OpenMode.Output) ' Ouverture du fichier
        Num_Fich = FreeFile()
        FileOpen(Num_Fich, Repert1 & "\" & Fich1, OpenMode.Input) ' Ouverture du fichier
        ' Copies "##" meta lines as they are. It stops at the first "#CHROM" line, which sets the
        ' column limit. Other lines before that header are dropped.
        While Not EOF(Num_Fich)
            ch1 = LineInput(Num_Fich)
            If Microsoft.VisualBasic.Left(ch1, 2) = "##" Then
                PrintLine(NF, ch1)
            ElseIf Microsoft.VisualBasic.Left(ch1, 6) = "#CHROM" Then
                Chaine1 = Split(ch1, vbTab)
                ' Num_Col is the highest field index in the header. For example, ten header
                ' columns give 9.
                Num_Col = UBound(Chaine1)
                PrintLine(NF, ch1)
                GoTo Suite
            End If
        End While
Suite:
        N_Aligns = 0
        N_lues = 0
        Dim max_col1 As Integer
        Do While Not EOF(Num_Fich)
            ch1 = LineInput(Num_Fich)
            N_Aligns += 1
            Chaine1 = Split(ch1, vbTab)
            max_col1 = UBound(Chaine1)
            ' Only lines with too many columns are cut. For example, with Num_Col 9, a line with
            ' 12 fields keeps its first 10 fields. Shorter lines are written unchanged.
            If max_col1 > Num_Col Then
                ReDim Preserve Chaine1(Num_Col)
                ch1 = Join(Chaine1, vbTab)
            End If
            PrintLine(NF, ch1)
            N_lues += 1
            ' This is true when N_Aligns is an exact multiple of 10000. The status then shows the
            ' chromosome and position of the current line.
            If N_Aligns = Int(N_Aligns / 10000) * 10000 Then
                Count.Text = Chaine1(0) & " / " & Format(CInt(Chaine1(1)), "N0") & vbCrLf
                Count.Text &= Format(N_lues, "N0") & " / " & Format(N_Aligns, "N0")
                Count.Refresh()
                Me.Refresh()
            End If
        Loop

        FileClose(Num_Fich)
        FileClose(NF)
        dtime = TimeOfDay
        Me.Cursor = Cursors.Default
        Title = "Completed consensus VCF file cleaninge !"
        Msg = "New VCF with corrected data of VCF file " & Fich1 & vbCrLf
        Msg &= "writen in VCF file " & File_SNP.Text & vbCrLf
        Msg &= Format(N_lues, "#,#") & _
               " records scaned / " & Format(N_Aligns, "#,#") & vbCrLf
        ' Elapsed time is the difference of the two OLE Automation dates, formatted as hours,
        ' minutes and seconds.
        Msg &= " in time of: " & Format(Date.FromOADate(dtime.ToOADate - Time0.ToOADate), "HH:mm:ss")
        DgDef = MsgBoxStyle.OkOnly + vbInformation
        Response = MsgBox(Msg, DgDef, Title)
        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
    End Sub


    ''' <summary>
    ''' Resets the form first, so the run button and the output picker stay disabled unless a valid
    ''' VCF is chosen.
    ''' </summary>
    Private Sub Input_File_Click(sender As System.Object, e As System.EventArgs) Handles Input_File.Click
        Dim Err_Valid As String = ""
        Run_Procs.Enabled = False
        File_VCF.Text = "No selected file..."
        File_SNP.Text = "No selected file..."
        Output_File.Enabled = False
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "VCF file (.vcf)|*.vcf"
        Fich_Opt.DialogTitle = "Choose the VCF file to read"
        Dim N As Integer
        Dim Ch1 As String
        Chx_Fichier(Fich_Opt, N)
        If N <> 0 Then Exit Sub
        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, Err_Valid)
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
        N = 1
        If EOF(1) Then Ch1 = "" Else Ch1 = LineInput(1)
        ' Accepts the file only if its first line starts with the VCF format marker. Option
        ' Compare Text makes this check ignore case.
        If Microsoft.VisualBasic.Left(Ch1, 17) = "##fileformat=VCFv" Then
            N = 0
        Else
            N = 1
        End If
        FileClose(1)
        If N <> 0 Then Exit Sub
        Repert2 = Repert1
        File_VCF.Text = Fich1
        ' Gives a default output name made of the text before the first dot.
        Fich2 = Mid(Fich1, 1, InStr(Fich1, ".") - 1)
        Output_File.Enabled = True
    End Sub

    Private Sub Output_File_Click(sender As System.Object, e As System.EventArgs) Handles Output_File.Click
        Dim Err_Valid As String = ""
        Chx_FichInit(Fich_Opt)
        ' Recomputes the default name with the last dot instead, so "a.cons.vcf" gives "a.cons".
        Fich2 = Mid(Fich1, 1, InStrRev(Fich1, ".") - 1)
        Fich_Opt.Filters = "Text tabulated file (.txt)|*.vcf"
        Fich_Opt.InitDir = Repert2
        Fich_Opt.FileName = Fich2
        Fich_Opt.RequireExt = "vcf"
        Fich_Opt.DialogTitle = "Choose cleaned VCF file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True
        Dim N As Integer
        Chx_Fichier(Fich_Opt, N)
        If N <> 0 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, Err_Valid)
        ' Only bare file names are compared, not folders, and the comparison ignores case.
        If Fich2 = Fich1 Then
            Title = "File name error !"
            Msg = "Selected file name is the same as VCF input file !" & vbCrLf
            Msg &= "Please give a different file name..." & vbCrLf
            Msg &= Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Exit Sub
        End If
        File_SNP.Text = Fich2

        Run_Procs.Enabled = True
    End Sub


    Private Sub Clean_Cons_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If init Then
            init = False
            ' Opens the input picker automatically once, after the form is first displayed.
            Input_File_Click(Input_File, New System.EventArgs)
        End If
    End Sub


    Private Sub Clean_Cons_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Scales the font by the global FTP factor and makes it bold.
        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
        Me.Top = 0
        Me.Left = 0
        init = True
    End Sub
End Class
