' Merges two plc ploidy configuration files into a third, driven by the buttons of a form. On
' first show the form opens the picker for the first input. Choosing each input stores its
' directory and name in shared fields, and once both are set Verif_Fich checks their headers
' before allowing an output to be chosen. Choosing the output fills Fich3 and Repert3 and enables
' Run_Procs, whose handler copies both headers and then walks the CHR blocks of the two files in
' step. Option Compare Text makes every header and "CHR" comparison below case-insensitive.
Option Compare Text

Friend Class plc_Merge
    ''' <summary>
    ''' Input and output file names, each paired with the directory of the same number on the next
    ''' line; paths are always built as directory, backslash, name.
    ''' </summary>
    Private Fich1, Fich2, Fich3, NFich As String
    Private Repert1, Repert2, Repert3 As String
    ''' <summary>
    ''' Set by Load and cleared by the first Shown, so the first-input picker opens automatically
    ''' once per load.
    ''' </summary>
    Private Init As Boolean = True


    ''' <summary>
    ''' Reads up to two lines of each input, so the checked string is the second line, or the first
    ''' line of a one-line file. An empty file leaves it Nothing, Left then returns an empty string,
    ''' and the check fails. Controls stay disabled on failure; on success Run is enabled only if an
    ''' output was already chosen.
    ''' </summary>
    Private Sub Verif_Fich()

        Dim Fich11, Fich22 As String
        Dim F10, F20 As Integer

        GB_CommonOpt.Enabled = False
        FichVCF.Enabled = False
        Run_Procs.Enabled = False

        'Vérification de compatibilité du fichier-1
        F10 = FreeFile()
        FileOpen(F10, Repert1 & "\" & Fich1, OpenMode.Input)
        If Not EOF(F10) Then Fich11 = LineInput(F10)
        If Not EOF(F10) Then Fich11 = LineInput(F10)
        FileClose(F10)

        'Vérification de compatibilité du fichier-2
        F20 = FreeFile()
        FileOpen(F20, Repert2 & "\" & Fich2, OpenMode.Input)
        If Not EOF(F20) Then Fich22 = LineInput(F20)
        If Not EOF(F20) Then Fich22 = LineInput(F20)
        FileClose(F20)


        ' File 1 is checked first, so when both files are bad only file 1 is reported.
        If Microsoft.VisualBasic.Left(Fich11, 44) <> "## Ploidy configuration file for SNP calling" Then
            Title = "Procedure aborted !"
            Msg = "1st file: " & Repert1 & "\" & Fich1 & vbCrLf
            Msg = Msg & "Is not identified as a plc file..." & vbCrLf
            Msg = Msg & "Please, select a correct file..." & vbCrLf
            DgDef = (vbCritical + vbOKOnly)
            Response = MsgBox(Msg, DgDef, Title)
        ElseIf Microsoft.VisualBasic.Left(Fich22, 44) <> "## Ploidy configuration file for SNP calling" Then
            Title = "Procedure aborted !"
            Msg = "2nd file: " & Repert2 & "\" & Fich2 & vbCrLf
            Msg = Msg & "Is not identified as a plc file..." & vbCrLf
            Msg = Msg & "Please, select a correct file..." & vbCrLf
            DgDef = (vbCritical + vbOKOnly)
            Response = MsgBox(Msg, DgDef, Title)
        Else
            FichVCF.Enabled = True
            GB_CommonOpt.Enabled = True
            If FichVCFname.Text <> "No selected file..." Then
                Run_Procs.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Merges both files in one pass; the CHR-block loop needs both files to list the same
    ''' chromosome and position headers in the same order.
    ''' </summary>
    Private Sub Run_Procs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run_Procs.Click
        Dim CHR1 As Byte
        Dim CHR2 As Byte
        Dim POS1 As String
        Dim POS2 As String
        Dim I, N1, N2, N3 As Integer

        Dim DebP1 As Long
        Dim DebP2 As Long
        Dim Tabn1, Tabn2 As String()
        Dim STR1 As String = ""
        Dim STR2 As String = ""
        Dim Aborted As Boolean = False
        Err.Clear()

        Dim T0, T1 As Date
        T0 = TimeOfDay


        With TELLAVEL_Main
            .Cursor = Cursors.WaitCursor
            .PB1.Visible = True
        End With

        Try
        N1 = FreeFile()
        FileOpen(N1, Repert1 & "\" & Fich1, OpenMode.Input)
        N2 = FreeFile()
        FileOpen(N2, Repert2 & "\" & Fich2, OpenMode.Input)
        N3 = FreeFile()
        FileOpen(N3, Repert3 & "\" & Fich3, OpenMode.Output)

        ' File 1's header lines go to the output, up to and including its description line.
        Do While Not EOF(N1)
            STR1 = LineInput(N1)
            If Microsoft.VisualBasic.Left(STR1, 36) = "## Ploidy configuration description:" Then
                PrintLine(N3, STR1)
                Exit Do
            ElseIf Microsoft.VisualBasic.Left(STR1, 44) = "## Ploidy configuration file for SNP calling" Then
                PrintLine(N3, STR1)
                PrintLine(N3, STR1)
            Else
                PrintLine(N3, STR1)
            End If
        Loop

        ' File 2's header lines are kept but tagged with a "#2-" prefix, except its description
        ' line, which is written plainly and ends the header.
        Do While Not EOF(N2)
            STR2 = LineInput(N2)
            If Microsoft.VisualBasic.Left(STR2, 36) = "## Ploidy configuration description:" Then
                PrintLine(N3, STR2)
                Exit Do
            Else : PrintLine(N3, "#2-" & STR2)
            End If
        Loop

        ' The line after each description is taken as the first CHR header line, which the loop
        ' below splits.
        STR1 = LineInput(N1)
        Tabn1 = Split(STR1, vbTab)
        If Tabn1(0) <> "CHR" Then
        Else
        End If


        STR2 = LineInput(N2)
        Tabn2 = Split(STR2, vbTab)
        If Tabn2(0) <> "CHR" Then
        Else
        End If

        Do While Not (EOF(N1) And EOF(N2))
            ' Each pass starts on the CHR header lines held in STR1 and STR2.
            Tabn1 = Split(STR1, vbTab)
            Tabn2 = Split(STR2, vbTab)
            ' Fields 1, 2 and 4 of a header hold the chromosome, the position and the value
            ' compared as DebP. CHR1 is a Byte, so a chromosome field above 255 or a non-numeric
            ' one raises an exception that leaves through the Finally.
            CHR1 = Tabn1(1)
            POS1 = Tabn1(2)
            DebP1 = Tabn1(4)
            CHR2 = Tabn2(1)
            POS2 = Tabn2(2)
            DebP2 = Tabn2(4)
            If CHR1 = CHR2 And POS1 = POS2 Then
                ' Only one header per block is written: the one with the larger field 4, and file
                ' 2's on a tie.
                If DebP1 > DebP2 Then
                    PrintLine(N3, STR1)
                Else
                    PrintLine(N3, STR2)
                End If
            Else
                Title = "Procedure aborted !"
                Msg = "Chromosoms are not in the same order in the files !" & vbCrLf
                Msg = Msg & "This procedure can't merge files in this case !" & vbCrLf
                Msg = Msg & "Sorry..." & vbCrLf
                DgDef = (vbCritical + vbOKOnly)
                Response = MsgBox(Msg, DgDef, Title)
                ' The flag makes the code after the Try delete the partial output.
                Aborted = True
                Exit Do
            End If

            I = 0
            Do While Not EOF(N1)
                STR1 = LineInput(N1)
                If Microsoft.VisualBasic.Left(STR1, 3) = "CHR" Then Exit Do
                PrintLine(N3, STR1)
                I = I + 1
            Loop

            Do While Not EOF(N2)
                STR2 = LineInput(N2)
                If Microsoft.VisualBasic.Left(STR2, 3) = "CHR" Then
                    Exit Do
                Else
                    Tabn2 = Split(STR2, vbTab)
                    ' Field 1 of each file-2 data line is shifted by file 1's line count, so
                    ' numbering continues after file 1's lines; with I = 5, a value of 3 becomes
                    ' 8.
                    Tabn2(1) = Tabn2(1) + I
                    STR2 = Join(Tabn2, vbTab)
                    PrintLine(N3, STR2)
                End If
            Loop
        Loop

        Finally
            ' Handles that were assigned are closed, even when an exception leaves the Try.
            If N1 <> 0 Then FileClose(N1)
            If N2 <> 0 Then FileClose(N2)
            If N3 <> 0 Then FileClose(N3)
        End Try

        If Aborted Then
            Kill(Repert3 & "\" & Fich3)
            Me.Cursor = Cursors.Default
            With TELLAVEL_Main
                .Cursor = Cursors.Default
                .PB1.Visible = False
            End With
            Exit Sub
        End If

        If Err.Number = 0 Then GoTo BONFINMERGE_plc
        Me.Cursor = Cursors.Default
        Title = "Aborted scan procedure !"
        Msg = "Error in Stats on plc file " & Fich1 & vbCrLf
        Msg = Msg & Err.Number & vbCrLf
        Msg = Msg & Err.Description & vbCrLf
        DgDef = (vbExclamation + vbOKOnly)
        Response = MsgBox(Msg, DgDef, Title)
        With TELLAVEL_Main
            .Cursor = Cursors.Default
            .PB1.Visible = False
        End With

BONFINMERGE_plc:
        T1 = TimeOfDay
        Me.Cursor = Cursors.Default
        Title = "Completed merge procedure !"
        Msg = "New merged plc file: " & Fich3 & vbCrLf
        ' Elapsed time is the difference of the two OLE Automation dates, shown as a time of day,
        ' so 10:00:00 to 10:01:30 prints 00:01:30.
        Msg = Msg & " in time of: " & Format(Date.FromOADate(T1.ToOADate - T0.ToOADate), "HH:mm:ss")
        DgDef = (vbInformation + vbOKOnly)
        Response = MsgBox(Msg, DgDef, Title)
        With TELLAVEL_Main
            .Cursor = Cursors.Default
            .PB1.Visible = False
        End With

    End Sub

    ''' <summary>
    ''' Picks the output file, and the run stays disabled unless a name is chosen. The suggested
    ''' name joins the parts of both input names before their first dot, so a.plc and b.plc give
    ''' Merge-a-b.plc.
    ''' </summary>
    Private Sub FichVCF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FichVCF.Click

        Dim ERR_ As Integer

        FichVCFname.Text = "No selected file..."
        Run_Procs.Enabled = False


        Chx_FichInit(Fich_Opt)
        Fich3 = "Merge-" & Mid(Fich1, 1, InStr(Fich1, ".") - 1) & "-" & Mid(Fich2, 1, InStr(Fich2, ".") - 1) & ".plc"
        Fich_Opt.Filters = "plc file (.plc)|*.plc"
        Fich_Opt.InitDir = Repert1
        Fich_Opt.FileName = Fich3
        Fich_Opt.RequireExt = "plc"
        Fich_Opt.DialogTitle = "Choose plc file to create..."
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True
        Chx_Fichier(Fich_Opt, ERR_)
        If ERR_ <> 0 Then Exit Sub
        Fich3 = Fich_Opt.FileName
        ' Repert3 and Fich3 receive the directory and name that the merge joins again to open the
        ' output.
        NOMFICHIER(Fich3, Repert3, Fich3, "")

        FichVCFname.Text = Fich3
        Run_Procs.Enabled = True

    End Sub

    ''' <summary>
    ''' Shared by both input buttons; the button's Tag selects which input is set, and any value
    ''' other than 1 is treated as input 2. Dependent controls are disabled first, and Verif_Fich
    ''' runs only once both labels hold a name, so a changed input is always checked again.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File_1.Click, Input_File_2.Click

        Dim Bouton_File As System.Windows.Forms.Button
        Dim ERR_ As Integer
        Dim N As Integer

        GB_CommonOpt.Enabled = False
        FichVCF.Enabled = False
        Run_Procs.Enabled = False

        Bouton_File = sender
        N = Bouton_File.Tag

        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "plc file (.plc)|*.plc"
        Fich_Opt.DialogTitle = "Choose the plc file to read"
        Chx_Fichier(Fich_Opt, ERR_)
        If ERR_ <> 0 Then
            ' A cancel clears only the label of the input being chosen; its stored name and
            ' directory remain.
            If N = 1 Then FichVCF_1.Text = "No selected file..."
            If N = 2 Then FichVCF_2.Text = "No selected file..."
            Exit Sub
        End If
        If N = 1 Then
            Fich1 = Fich_Opt.FileName
            NOMFICHIER(Fich1, Repert1, Fich1, "")
            FichVCF_1.Text = Fich1
        Else
            Fich2 = Fich_Opt.FileName
            NOMFICHIER(Fich2, Repert2, Fich2, "")
            FichVCF_2.Text = Fich2
        End If

        If FichVCF_1.Text = "No selected file..." Then Exit Sub
        If FichVCF_2.Text = "No selected file..." Then Exit Sub

        Verif_Fich()

    End Sub

    Private Sub plc_Merge_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Init = True Then
            Init = False
            ' Opens the first-input picker as if its button had been clicked.
            Call Input_File_Click(Input_File_1, New System.EventArgs)
        End If
    End Sub

    Private Sub plc_Merge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The font size is scaled by FTP and set bold before the form is placed at the top-left of
        ' the screen.
        Me.Font = New System.Drawing.Font(Me.Font.Name, Me.Font.Size * FTP, System.Drawing.FontStyle.Bold)
        Me.Top = 0
        Me.Left = 0
        Init = True
    End Sub

End Class
