' General helpers for a DARwin-style data tool: a file-dialog wrapper, deep copies of
' unit-selection structures, writers for DON, DIS/VRD and variable text files, a DON reader that
' matches its rows to requested units, a VCF accession reader, a path splitter and two index merge
' sorts. Chx_FichInit is meant to fill a Chx_Fich with defaults before the caller adjusts fields
' and passes it to Chx_Fichier. The routines report problems through message boxes built from the
' shared Title, Msg, DgDef and Response variables, and several drive TELLAVEL_Main's dialogs,
' cursor and progress bar. Option Compare Text makes every string "=" and "<>" test here
' case-insensitive.
Option Compare Text
Module Procedures_Générales
    ''' <summary>
    ''' Shows the save dialog when Fich.Ecrit is set, otherwise the open dialog, and writes the
    ''' chosen names back into Fich; Ret is 0 on success, 9 when the dialog is not closed with OK,
    ''' and 1 when a name fails the RequireExt check.
    ''' </summary>
    Sub Chx_Fichier(ByRef Fich As Chx_Fich, ByRef Ret As Integer)
        Dim EXT As String = ""
        Dim r, i As Integer
        Dim Ctrl As System.Windows.Forms.DialogResult
        ' Any failing statement from here to the end is skipped without stopping the routine or
        ' changing Ret.
        On Error Resume Next
        Ret = 0
        If Fich.Ecrit Then
            With TELLAVEL_Main.ComDial1Save
                .Filter = Fich.Filters
                ' Dialog filter indexes are 1-based, which is why Chx_FichInit starts FilterIndex
                ' at 1.
                .FilterIndex = CInt(Fich.FilterIndex)
                .InitialDirectory = Fich.InitDir
                .FileName = Fich.FileName
                .DefaultExt = Fich.DefaultExt
                .Title = Fich.DialogTitle
                .AddExtension = Fich.AddExtension
                .CheckFileExists = False
                .OverwritePrompt = Fich.ConfirmEcrase
                Ctrl = .ShowDialog
            End With
        Else
            With TELLAVEL_Main.ComDial1Open
                .Filter = Fich.Filters
                .FilterIndex = CInt(Fich.FilterIndex)
                .InitialDirectory = Fich.InitDir
                .FileName = Fich.FileName
                .DefaultExt = Fich.DefaultExt
                .Title = Fich.DialogTitle
                .Multiselect = Fich.Multiple
                .CheckFileExists = Fich.MustExist
                .ShowReadOnly = Fich.LectSeule
                Ctrl = .ShowDialog
            End With
        End If
        If Ctrl <> System.Windows.Forms.DialogResult.OK Then
            Ret = 9
        End If
        ' FileName, FileNames and FilterIndex are copied back even after a cancel, so callers must
        ' test Ret before using them.
        If Fich.Ecrit Then
            Fich.FileName = TELLAVEL_Main.ComDial1Save.FileName
            ' In save mode FileNames becomes a one-element array, so callers can read FileNames
            ' the same way in both modes.
            ReDim Fich.FileNames(0)
            Fich.FileNames(0) = Fich.FileName
            Fich.FilterIndex = CShort(TELLAVEL_Main.ComDial1Save.FilterIndex)
        Else
            Fich.FilterIndex = CShort(TELLAVEL_Main.ComDial1Open.FilterIndex)
            Fich.FileName = TELLAVEL_Main.ComDial1Open.FileName
            Fich.FileNames = TELLAVEL_Main.ComDial1Open.FileNames
        End If
        If Ret = 0 Then
            If Fich.RequireExt <> "" Then
                r = UBound(Fich.FileNames)
                For i = 0 To r
                    ' The extension is the text after the last dot, e.g. "run.vcf" gives "vcf"; a
                    ' name with no dot yields the whole name, which then fails the check.
                    EXT = Mid(Fich.FileNames(i), InStrRev(Fich.FileNames(i), ".") + 1)
                    If UCase(EXT) <> UCase(Fich.RequireExt) Then
                        Title = "WARNING"
                        Select Case UCase(Fich.RequireExt)
                            Case "VCF"
                                Msg = "Only '.VCF' files are allowed !"
                            Case "TXT"
                                Msg = "Only '.TXT' files are allowed !"
                            Case "DIS"
                                Msg = "Only '.DIS' files are allowed !"
                            Case "DON"
                                Msg = "Only '.DON' files are allowed !"
                            Case "AFT"
                                Msg = "Only '.AFT' files are allowed !"
                            Case Else
                                Msg = "Only '." & UCase(Fich.RequireExt) & "' files are allowed !"
                        End Select
                        DgDef = MsgBoxStyle.Information
                        Response = MsgBox(Msg, DgDef, Title)
                        ' A rejected name clears both FileName and FileNames, so the caller gets
                        ' no usable selection with Ret = 1.
                        Ret = 1
                        Fich.FileName = ""
                        Erase Fich.FileNames
                    End If
                Next i
            End If
        End If
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Defaults: open mode, one file that must exist, first filter, overwrite confirmation on, and
    ''' no required extension.
    ''' </summary>
    Sub Chx_FichInit(ByRef Fich As Chx_Fich)
        Fich.Ecrit = False : Fich.Filters = "" : Fich.FilterIndex = 1 : Fich.DefaultExt = "" : Fich.RequireExt = "" : Fich.FileName = "" : Fich.InitDir = ""
        Fich.DialogTitle = ""
        Fich.CancelError = True
        Fich.Multiple = False : Fich.ExtDiff = True : Fich.ConfirmEcrase = True : Fich.MustExist = True : Fich.LectSeule = False : Fich.AddExtension = False
        Exit Sub
    End Sub

    ''' <summary>
    ''' Copies the counts and ids, then copies Ind0, Ind1, Ind2 and Indiv element by element into
    ''' freshly ReDim'd arrays of the same upper bounds, so S2 ends up with its own arrays; every
    ''' one of S1's four arrays must be allocated, since UBound on an unallocated array raises an
    ''' untrapped error.
    ''' </summary>
    Sub Copy_Sel_I(ByRef S2 As T_SIndividus, ByRef S1 As T_SIndividus)
        Dim Nt, i As Integer
        S2.Ni = S1.Ni
        S2.Nti = S1.Nti
        S2.Id_Name = S1.Id_Name
        S2.Id_Num = S1.Id_Num
        Nt = UBound(S1.Ind0)
        ReDim S2.Ind0(Nt)
        For i = 0 To Nt
            S2.Ind0(i) = S1.Ind0(i)
        Next i
        Nt = UBound(S1.Ind1)
        ReDim S2.Ind1(Nt)
        For i = 0 To Nt
            S2.Ind1(i) = S1.Ind1(i)
        Next i
        Nt = UBound(S1.Ind2)
        ReDim S2.Ind2(Nt)
        For i = 0 To Nt
            S2.Ind2(i) = S1.Ind2(i)
        Next i
        Nt = UBound(S1.Indiv)
        ReDim S2.Indiv(Nt)
        For i = 0 To Nt
            S2.Indiv(i) = S1.Indiv(i)
        Next i
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same copy as Copy_Sel_I, plus the four CS fields of this variant.
    ''' </summary>
    Sub Copy_Sel_I_Cs(ByRef S2 As T_SIndividusCs, ByRef S1 As T_SIndividusCs)
        Dim Nt, i As Integer
        S2.CS_Name = S1.CS_Name
        S2.Cs_Nb = S1.Cs_Nb
        S2.Cs_MinNb = S1.Cs_MinNb
        S2.Cs_PcCs = S1.Cs_PcCs
        S2.Ni = S1.Ni
        S2.Nti = S1.Nti
        S2.Id_Name = S1.Id_Name
        S2.Id_Num = S1.Id_Num
        Nt = UBound(S1.Ind0)
        ReDim S2.Ind0(Nt)
        For i = 0 To Nt
            S2.Ind0(i) = S1.Ind0(i)
        Next i
        Nt = UBound(S1.Ind1)
        ReDim S2.Ind1(Nt)
        For i = 0 To Nt
            S2.Ind1(i) = S1.Ind1(i)
        Next i
        Nt = UBound(S1.Ind2)
        ReDim S2.Ind2(Nt)
        For i = 0 To Nt
            S2.Ind2(i) = S1.Ind2(i)
        Next i
        Nt = UBound(S1.Indiv)
        ReDim S2.Indiv(Nt)
        For i = 0 To Nt
            S2.Indiv(i) = S1.Indiv(i)
        Next i
        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes a DON file, replacing any existing one, with the system default encoding: format
    ''' line, "NiId&lt;TAB&gt;Nv", the header row Ident(0..Nv, 0), then one row per unit; Ident is
    ''' indexed (column, row).
    ''' </summary>
    Sub Ecrit_DonC_New(ByRef IFI As Ifiant, ByRef Retour As Integer)
        Dim SW As IO.StreamWriter
        Dim i2 As Int16
        Dim i As Int16
        Retour = 0
        On Error GoTo L0
        SW = My.Computer.FileSystem.OpenTextFileWriter(IFI.Chemin & IFI.Nom, False, System.Text.Encoding.Default)
        SW.WriteLine("@DARwin 5.0 - DON")
        SW.WriteLine(IFI.NiId & vbTab & IFI.Nv)
        SW.Write(IFI.Ident(0, 0))
        For i = 1 To IFI.Nv
            SW.Write(vbTab & IFI.Ident(i, 0))
        Next i
        SW.WriteLine()
        ' Unit rows run 1..NiId, each with columns 0..Nv joined by tabs; the Int16 counters limit
        ' both counts to 32767.
        For i2 = 1 To IFI.NiId
            For i = 0 To IFI.Nv
                If (i = 0) Then
                    SW.Write(IFI.Ident(i, i2))
                Else
                    SW.Write(vbTab & IFI.Ident(i, i2))
                End If
            Next i
            SW.WriteLine()
        Next i2
        If Len(IFI.Comment) > 0 Then
            SW.WriteLine(IFI.Comment)
        End If
        SW.Close()
        Exit Sub
' On any error the writer is closed, Retour receives the error number and the user is warned that
' nothing was saved.
L0:
        If SW IsNot Nothing Then SW.Close()
        Retour = Err.Number
        Title = "WARNING"
        Msg = "Record file Error" & vbCr & vbLf & "Data unsaved"
        DgDef = MsgBoxStyle.Critical
        Response = MsgBox(Msg, DgDef, Title)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes a lower-triangular dissimilarity matrix; Retour is never set to anything but 0, and
    ''' errors here are not trapped, so they reach the caller.
    ''' </summary>
    Sub Ecrit_DissC_New(ByRef Dis As Dissim, ByRef Retour As Integer)
        Dim i, j As Integer
        Dim i1 As Integer
        Retour = 0
        ' TextWriter.Synchronized returns a thread-safe wrapper, which is kept in Dis.SW rather
        ' than a local.
        Dis.SW = IO.TextWriter.Synchronized(My.Computer.FileSystem.OpenTextFileWriter(Dis.Chemin & Dis.Nom, False, System.Text.Encoding.Default))
        If Dis.Typ = "VRD" Then
            Dis.SW.WriteLine("@DARwin 5.0 - VRD")
        Else
            Dis.SW.WriteLine("@DARwin 5.0 - DIS")
        End If
        Dis.SW.WriteLine(Dis.Ni)
        ' The header row lists units 1..Ni-1, each preceded by a tab, leaving an empty cell above
        ' the row labels.
        For i = 1 To Dis.Ni - 1
            Dis.SW.Write(vbTab & Trim(Dis.Id(i)))
        Next i
        Dis.SW.WriteLine()
        For i = 2 To Dis.Ni
            ' Offset of row i in the packed triangle, (i-2)(i-1)/2: row 2 reads DD1(1), row 3
            ' reads DD1(2..3), row 4 gets i1 = 3 and reads DD1(4..6); "/" is floating division,
            ' but the product is always a whole number.
            i1 = ((i - 2) / 2) * (i - 1)
            Dis.SW.Write(Trim(Dis.Id(i)))
            For j = 1 To i - 1
                Dis.SW.Write(vbTab & Trim(Dis.DD1(i1 + j)))
            Next j
            Dis.SW.WriteLine()
        Next i
        Dis.SW.WriteLine(Dis.Comment)
        ' With bootstrap replicates the writer is only flushed and left open in Dis.SW for the
        ' caller to append to and close; otherwise it is closed here.
        If Dis.NBBoot > 0 Then
            Dis.SW.WriteLine("@DARwin 5.0 - DIS - BOOTSTRAP")
            Dis.SW.WriteLine(CStr(Dis.NBBoot))
            Dis.SW.Flush()
        Else
            Dis.SW.Close()
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes a variable file: a type line (ALLELIC adds the ploidy), "Ni&lt;TAB&gt;Nv", the
    ''' variable id row, one row per unit, then the comment; the wait cursor and progress bar are
    ''' reset on both the success and the error path.
    ''' </summary>
    Sub Ecrit_VarC_New(ByRef Var As VarAFTD, ByRef Retour As Integer)
        Dim SW As IO.StreamWriter
        Dim i, j As Integer
        Retour = 0
        On Error GoTo L0
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        SW = My.Computer.FileSystem.OpenTextFileWriter(Var.Chemin & Var.Nom, False, System.Text.Encoding.Default)
        If Var.Typ = "ALLELIC" Then
            SW.WriteLine("@DARwin 5.0 - " & Var.Typ & " - " & Trim(Var.Ploidie))
        Else
            SW.WriteLine("@DARwin 5.0 - " & Var.Typ)
        End If
        SW.WriteLine(Var.Ni & vbTab & Var.Nv)
        For i = 0 To Var.Nv - 1
            SW.Write(Var.IdV(i) & vbTab)
        Next i
        ' After the loop i equals Nv, so IdV holds Nv+1 entries, IdV(0) heading the unit-name
        ' column.
        SW.WriteLine(Var.IdV(i))
        ' SEQUENCE data comes from the 2-D VT2(unit, variable); other types come from a flat
        ' 1-based row-major array, VS1 when V_Short is set, otherwise VD1.
        If Var.Typ = "SEQUENCE" Then
            For i = 1 To Var.Ni
                SW.Write(Var.Id(i) & vbTab)
                For j = 1 To Var.Nv - 1
                    SW.Write(Var.VT2(i, j) & vbTab)
                Next j
                SW.WriteLine(Var.VT2(i, j))
            Next i
        Else
            If Var.V_Short Then
                For i = 1 To Var.Ni
                    ' Progress is the percentage of units written, e.g. unit 5 of 20 shows 25.
                    TELLAVEL_Main.PB1.Value = CInt(i / Var.Ni * 100)
                    SW.Write(Var.Id(i) & vbTab)
                    For j = 1 To Var.Nv - 1
                        ' Flat index Nv*(i-1)+j: with Nv = 3, unit 2 reads entries 4, 5 and 6.
                        SW.Write(Trim(Var.VS1(Var.Nv * (i - 1) + j)) & vbTab)
                    Next j
                    SW.WriteLine(Trim(Var.VS1(Var.Nv * (i - 1) + j)))
                Next i
            Else
                For i = 1 To Var.Ni
                    TELLAVEL_Main.PB1.Value = CInt(i / Var.Ni * 100)
                    SW.Write(Var.Id(i) & vbTab)
                    For j = 1 To Var.Nv - 1
                        SW.Write(Trim(Var.VD1(Var.Nv * (i - 1) + j)) & vbTab)
                    Next j
                    SW.WriteLine(Trim(Var.VD1(Var.Nv * (i - 1) + j)))
                Next i
            End If
        End If
        SW.WriteLine(Var.Comment)
        SW.Close()
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
        Exit Sub
L0:
        If SW IsNot Nothing Then SW.Close()
        Retour = Err.Number
        Title = "WARNING"
        Msg = "Record file Error" & vbCr & vbLf & "Data unsaved"
        DgDef = MsgBoxStyle.Critical
        Response = MsgBox(Msg, DgDef, Title)
        TELLAVEL_Main.Cursor = System.Windows.Forms.Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
        Exit Sub
    End Sub
    ''' <summary>
    ''' Reads a DON identifier file of version 3, 4 or 5 into IFI, maps each of the Ni names in Id
    ''' to a file row through IdId and IdId_Inv, and flags which columns are numeric; Retour 1 means
    ''' a bad header, 2 too few units, 3 an unmatched name, any other value an error number.
    ''' </summary>
    Sub Lect_DonC_New(ByRef IFI As Ifiant, ByVal Ni As Integer, ByRef Id() As String, ByRef Retour As Integer)
        Dim Ligne As String = ""
        Dim Tab() As String
        Dim d As Double
        Dim i As Int16
        Dim i1 As Int16
        Dim i2 As Int16
        Dim SR As IO.StreamReader
        Dim Ok As Boolean
        Dim Ver As Int16 = 0
        Retour = 0
        On Error GoTo L1
        SR = My.Computer.FileSystem.OpenTextFileReader(IFI.Chemin & IFI.Nom, System.Text.Encoding.Default)
        Ligne = SR.ReadLine()
        ' Because of Option Compare Text the header test ignores case.
        If Left(Ligne, 17) = "@DARwin 3.0 - DON" Then
            Ver = 3
        ElseIf Left(Ligne, 17) = "@DARwin 4.0 - DON" Then
            Ver = 4
        ElseIf Left(Ligne, 17) = "@DARwin 5.0 - DON" Then
            Ver = 5
        Else
            SR.Close()
            Retour = 1
            GoTo L1
        End If
        Tab = Split(SR.ReadLine, vbTab)
        IFI.NiId = CInt(Val(Tab(0)))
        IFI.Nv = CInt(Val(Tab(1)))
        ' Ident row 0 holds the column headers and rows 1..NiId the units; Id_Num starts True for
        ' each column 1..Nv and is cleared later for non-numeric columns.
        ReDim IFI.Ident(IFI.Nv, IFI.NiId)
        ReDim IFI.Id_Num(IFI.Nv)
        For i = 1 To IFI.Nv
            IFI.Id_Num(i) = True
        Next i
        If Ver = 3 Then
            'Lecture des identifiants
            'Pour passer à la 4.0
            For i1 = 1 To IFI.NiId
                Tab = Split(SR.ReadLine, vbTab)
                For i2 = 0 To IFI.Nv
                    IFI.Ident(i2, i1) = Tab(i2)
                Next i2
            Next i1
            ' Version 3 files put the header row after the units; without it, column 0 is named
            ' "N°" and the others 1..Nv.
            If SR.EndOfStream Then
                IFI.Ident(0, 0) = "N°"
                For i2 = 1 To IFI.Nv
                    IFI.Ident(i2, 0) = CStr(i2)
                Next i2
            Else
                Tab = Split(SR.ReadLine, vbTab)
                For i2 = 0 To IFI.Nv
                    IFI.Ident(i2, 0) = Tab(i2)
                Next i2
            End If
            SR.Close()
        ElseIf Ver = 4 Or Ver = 5 Then
            'Lecture des identifiants Version 4.0
            Tab = Split(SR.ReadLine, vbTab)
            For i2 = 0 To IFI.Nv
                If (Tab(i2) = "") Then
                    ' An empty header cell is named after its column, e.g. column 2 becomes
                    ' "Ident_2" (Trim removes the sign space Str adds).
                    IFI.Ident(i2, 0) = "Ident_" & Trim(Str(i2))
                Else
                    IFI.Ident(i2, 0) = Tab(i2)
                End If
            Next i2
            For i1 = 1 To IFI.NiId
                Tab = Split(SR.ReadLine, vbTab)
                'On garde les premiers 0 dans le N° des unités
                IFI.Ident(0, i1) = Format(Val(Tab(0)), "0000")
                For i2 = 1 To IFI.Nv
                    IFI.Ident(i2, i1) = Tab(i2)
                Next i2
            Next i1
            IFI.Comment = ""
            ' Every remaining line goes into Comment, each followed by CRLF.
            While Not SR.EndOfStream
                Ligne = SR.ReadLine
                IFI.Comment = IFI.Comment & Ligne & vbCr & vbLf
            End While
            SR.Close()
        End If
        'Suppression des lignes vides en fin du commentaire
        While True
            ' Repeatedly cuts Comment at the first CRLF found in its last five characters, e.g.
            ' "note" & CRLF becomes "note"; a comment shorter than five characters is left as it
            ' is.
            If Len(IFI.Comment) < 5 Then
                Exit While
            End If
            i2 = CInt(InStr(Len(IFI.Comment) - 4, IFI.Comment, vbCr & vbLf))
            If i2 > 0 Then
                IFI.Comment = Left(IFI.Comment, i2 - 1)
            Else
                Exit While
            End If
        End While
        ' Every requested unit needs a row, so a file with fewer units than Ni is rejected before
        ' matching.
        If IFI.NiId < Ni Then
            Retour = 2
            GoTo L1
        End If
        ReDim IFI.IdId(Ni)
        ReDim IFI.IdId_Inv(IFI.NiId)
        i2 = IFI.NiId
        Ok = True
        ' Each requested name is compared, without regard to case, with column 1 of the file rows;
        ' the first matching row wins, and the first name without a match stops the search with
        ' Retour 3.
        For i1 = 1 To Ni
            Ok = False
            For i = 1 To IFI.NiId
                If Id(i1) = IFI.Ident(1, i) Then
                    Ok = True
                    IFI.IdId(i1) = i
                    If i1 > i2 Then
                        i2 = i1
                        ReDim Preserve IFI.IdId_Inv(i2)
                    End If
                    IFI.IdId_Inv(i) = i1
                    Exit For
                End If
            Next i
            If Not Ok Then
                Exit For
            End If
        Next i1
        If Not Ok Then
            Retour = 3
            GoTo L1
        End If
        On Error GoTo 0
        On Error Resume Next
        ' A column stays numeric only if CDbl, under the current culture, accepts every unit's
        ' value; the first failure clears Id_Num for that column, and Err.Clear resets the check
        ' for the next column.
        For i2 = 1 To IFI.Nv
            Err.Clear()
            For i1 = 1 To IFI.NiId
                d = CDbl(Format(IFI.Ident(i2, i1), ""))
                If Err.Number <> 0 Then
                    IFI.Id_Num(i2) = False
                    Exit For
                End If
            Next i1
        Next i2
        Exit Sub
' The reader is closed and the message is chosen from Retour, falling back to the error
' description or a generic text.
L1:
        If SR IsNot Nothing Then SR.Close()
        Title = "Reading Error with file: " & IFI.Nom
        If Retour = 0 Then
            Retour = Err.Number
        End If
        If Retour = 1 Then
            Msg = "This file is not a valid DARwin identifiers file"
        ElseIf Retour = 2 Then
            Msg = "This file '" & IFI.Nom & "' contains less units..." & vbCr & vbLf & "...than the file to identify !"
        ElseIf Retour = 3 Then
            Msg = "This file '" & IFI.Nom & "' does not contain..." & vbCr & vbLf & "...all the units to identify !"
        ElseIf (Err.Description <> "") Then
            Msg = Err.Description
        Else
            Msg = "Unreferenced error, verify the format"
        End If
        DgDef = MsgBoxStyle.Critical
        Response = MsgBox(Msg, DgDef, Title)
        Exit Sub
    End Sub
    ''' <summary>Tells the user that the chosen file is not a VCF file.</summary>
    Sub Msg_Not_VCF(ByVal Fichier As String)
        Title = "Procedure aborted !"
        Msg = Fichier & vbCrLf
        Msg = Msg & "Is not identified as a VCF file..." & vbCrLf
        Msg = Msg & "Please, select a correct file..." & vbCrLf
        DgDef = MsgBoxStyle.Critical
        Response = MsgBox(Msg, DgDef, Title)
    End Sub
    ''' <summary>
    ''' Reads the accessions of a VCF file into UNb and UName, and selects them all in T_I_Sin.
    ''' Retour is 1, and the user is told, when the file is not a VCF with a #CHROM line.
    ''' </summary>
    Sub Lect_VCF_Acc(ByVal Fichier As String, ByRef Retour As Integer)
        Dim Ligne As String, V2() As String
        ' File number 1 is hard-coded, so it must not already be open elsewhere when this runs.
        FileOpen(1, Fichier, OpenMode.Input)
        Retour = 1
        If EOF(1) Then Ligne = "" Else Ligne = LineInput(1)
        If Strings.Left(Ligne, 17) = "##fileformat=VCFv" Then
            While Not EOF(1)
                Ligne = LineInput(1)
                If Strings.Left(Ligne, 6) = "#CHROM" Then
                    V2 = Split(Ligne, vbTab)
                    ' A VCF #CHROM line has nine fixed columns before the samples; 12
                    ' tab-separated fields give UBound 11, so UNb = 3 and UName(1..3) takes fields
                    ' 9..11, leaving UName(0) empty.
                    UNb = UBound(V2) - 8
                    ReDim UName(0 To UNb)
                    For Ind As Integer = 1 To UNb
                        UName(Ind) = V2(Ind + 8)
                    Next
                    Retour = 0
                    Exit While
                End If
            End While
        End If
        FileClose(1)
        If Retour <> 0 Then
            Msg_Not_VCF(Fichier)
            Exit Sub
        End If
        With T_I_Sin
            ' Index 0 is unused; each unit is selected with Ind0 its name, Ind1 and Indiv its own
            ' index, and Ind2 = 1.
            ReDim .Indiv(0 To UNb), .Ind0(0 To UNb), .Ind1(0 To UNb), .Ind2(0 To UNb)
            .Ni = UNb : .Nti = UNb
            For Ind As Integer = 1 To UNb
                .Ind0(Ind) = UName(Ind) : .Ind1(Ind) = Ind : .Ind2(Ind) = 1 : .Indiv(Ind) = Ind
            Next
        End With
    End Sub
    ''' <summary>
    ''' Chemin keeps the trailing separator ("\" or "/") and is also stored in NomRep. Ext starts after the first
    ''' dot of the name, so "a.b.txt" gives "B.TXT".
    ''' </summary>
    Sub NOMFICHIER(ByVal Fichier As String, ByRef Chemin As String, ByRef Nom As String, ByRef Ext As String)
        Dim i1, i2 As Short
        ' Finds the last separator after mapping "/" to "\"; i2 keeps the last position found, so
        ' "C:\data\run.txt" gives Chemin "C:\data\" and Nom "run.txt", and a name without a
        ' separator leaves i2 = 0 and Chemin empty.
        Do
            i2 = i1
            i1 = CShort(InStr(i1 + 1, Replace(Fichier, "/", "\"), "\"))
            If i1 <= 0 Then Exit Do
        Loop
        Chemin = Mid(Fichier, 1, i2)
        NomRep = Chemin
        Nom = Mid(Fichier, i2 + 1)
        Ext = UCase(Mid(Nom, InStr(Nom, ".") + 1))
    End Sub
    ''' <summary>
    ''' Recursive merge sort that leaves T untouched and fills T1(D..F) with the indices of T in
    ''' ascending order; T1 must already be allocated up to at least F, and ranges are 1-based
    ''' because the snapshot below starts at 1.
    ''' </summary>
    Sub Tri_Reel(ByRef T() As Double, ByRef T1() As Integer, ByVal D As Integer, ByVal F As Integer)
        Dim A, x, i, i1 As Integer
        Dim Ok As Byte
        Dim T3() As Integer

        ' The range is split at x, e.g. D = 1, F = 3 gives x = 1, so the left half is 1..1 and the
        ' right half 2..3; halves of one or two items are set directly instead of recursing.
        x = D - 1 + Int((F + 1 - D) / 2)
        A = x + 1
        If (x + 1 - D) > 2 Then
            Tri_Reel(T, T1, D, x)
        ElseIf (x + 1 - D) > 1 Then
            If T(D) > T(D + 1) Then
                T1(D) = D + 1 : T1(D + 1) = D
            Else
                T1(D) = D : T1(D + 1) = D + 1
            End If
        Else
            T1(D) = D
        End If
        If (F - A + 1) > 2 Then
            Tri_Reel(T, T1, A, F)
        ElseIf (F + 1 - A) > 1 Then
            If T(A) > T(A + 1) Then
                T1(A) = A + 1 : T1(A + 1) = A
            Else
                T1(A) = A : T1(A + 1) = A + 1
            End If
        Else
            T1(A) = A
        End If
        ' Snapshot of T1 so the merge can read the sorted halves while overwriting T1.
        ReDim T3(UBound(T1))
        For i1 = 1 To UBound(T1)
            T3(i1) = T1(i1)
        Next i1
        i = D : i1 = A
        ' Takes from the left half while the right is exhausted or the left value is less than or
        ' equal to the right, which keeps equal values in their original order; with T = 5, 2, 9
        ' the result is T1 = 2, 1, 3.
        For x = D To F
            If i1 > F Then
                Ok = 0
            ElseIf (T(T3(i)) <= T(T3(i1)) And i < A) Then
                Ok = 0
            Else
                Ok = 1
            End If
            Select Case Ok
                Case 0
                    T1(x) = T3(i) : i = i + 1
                Case 1
                    T1(x) = T3(i1) : i1 = i1 + 1
            End Select
        Next
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same index merge sort as Tri_Reel for Long values, with Long bounds converted by CInt when
    ''' indexing T1.
    ''' </summary>
    Sub Tri_Long(ByVal TL() As Long, ByRef T1() As Integer, ByVal d As Long, ByVal F As Long)
        Dim A, x As Long
        Dim i, i1 As Integer
        Dim Ok As Byte
        Dim T3() As Integer

        x = d - 1 + Int((F + 1 - d) / 2)
        A = x + 1
        If (x + 1 - d) > 2 Then
            Tri_Long(TL, T1, d, x)
        ElseIf (x + 1 - d) > 1 Then
            If TL(d) > TL(d + 1) Then
                T1(d) = d + 1 : T1(d + 1) = d
            Else
                T1(d) = d : T1(d + 1) = d + 1
            End If
        Else
            T1(d) = d
        End If
        If (F - A + 1) > 2 Then
            Tri_Long(TL, T1, A, F)
        ElseIf (F + 1 - A) > 1 Then
            If TL(A) > TL(A + 1) Then
                T1(A) = A + 1 : T1(A + 1) = A
            Else
                T1(A) = A : T1(A + 1) = A + 1
            End If
        Else
            T1(A) = A
        End If
        ReDim T3(UBound(T1))
        For i1 = 1 To UBound(T1)
            T3(i1) = T1(i1)
        Next i1
        i = CInt(d) : i1 = CInt(A)
        For x = d To F
            If i1 > F Then
                Ok = 0
            ElseIf (TL(T3(i)) <= TL(T3(i1)) And i < A) Then
                Ok = 0
            Else
                Ok = 1
            End If
            Select Case Ok
                Case 0
                    T1(CInt(x)) = T3(i) : i = i + 1
                Case 1
                    T1(CInt(x)) = T3(i1) : i1 = i1 + 1
            End Select
        Next
        Exit Sub
    End Sub
End Module
