Option Compare Text

Imports System.IO
Imports System.Drawing.Imaging
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Window statistics (Stats-Window-*.txt, written by VCF Stats) along one chromosome: one chart
''' area per accession of the page, one point per window at the middle of From..To, y = the chosen
''' per-accession variable (the counts optionally in % of NB). The file is read by Ploid_Conf's
''' Read_window, as Ploidy configuration reads it.
''' </summary>
Partial Friend Class Graph_Window
    ''' <summary>
    ''' Stays True until the first activation, which opens the file chooser once. Activated fires
    ''' again each time the window comes back to the front.
    ''' </summary>
    Dim Init As Boolean = True
    ''' <summary>
    ''' Kept False while the lists are refilled after a file is read, so the SelectedIndexChanged
    ''' events raised by that refill do not run DrawG on half-set data.
    ''' </summary>
    Dim G_Init As Boolean
    Dim Fich1, Fich2, Repert1, Repert2, A_Param As String
    ''' <summary>
    ''' Chromosomes of the file, from index 1. Each one holds its windows W from index 1, and each
    ''' window holds one value set V per accession.
    ''' </summary>
    Dim RCh() As Ploid_Conf.Chr
    ''' <summary>
    ''' The accession names as the file gives them. Identifier files are matched against these,
    ''' since UName may later be relabelled.
    ''' </summary>
    Dim NIind_Name() As String
    ''' <summary>
    ''' Maps a row of the Units list (from 1) to the accession's index in UName and in each window's
    ''' V.
    ''' </summary>
    Dim OUn() As Integer
    Dim UName() As String, UNb As Integer
    ''' <summary>
    ''' G_Pg is the number of accessions per page (1 to 12) and Pg is the current page. Act_Acc is
    ''' the Units row shown when there is one accession per page. G_1 and G_2 are the first and last
    ''' rows drawn, and Record_Graphs reuses them to name files.
    ''' </summary>
    Dim G_Pg As Integer = 1, Pg As Integer = 1, Act_Acc As Integer = 1, G_1 As Integer, G_2 As Integer

    ' The variables that count sites, which can be shown in % of NB.
    ReadOnly Counts As String() = {"A", "B", "C", "D", "E", "F", "1A", "2A", "3A", "4A", "NbLH", "LH1", "LH2", "LH3", "LH4"}

    ''' <summary>
    ''' Maps a name from the Vars list to the matching field of a window's value set. Under Option
    ''' Compare Text the match ignores case, "WS" reads LW, and any name not listed falls through to
    ''' LPL.
    ''' </summary>
    Private Function Value(ByVal V As Ploid_Conf.Va, ByVal Name As String) As Double
        Select Case Name
            Case "MD" : Return V.MD
            Case "ED" : Return V.ED
            Case "NB" : Return V.NB
            Case "DP" : Return V.DP
            Case "A" : Return V.A
            Case "B" : Return V.B
            Case "C" : Return V.C
            Case "D" : Return V.D
            Case "E" : Return V.E
            Case "F" : Return V.F
            Case "PL" : Return V.PL
            Case "1A" : Return V.A1
            Case "2A" : Return V.A2
            Case "3A" : Return V.A3
            Case "4A" : Return V.A4
            Case "NbLH" : Return V.NbLH
            Case "LH1" : Return V.LH1
            Case "LH2" : Return V.LH2
            Case "LH3" : Return V.LH3
            Case "LH4" : Return V.LH4
            Case "WS" : Return V.LW
            Case Else : Return V.LPL
        End Select
    End Function

    Private Sub DrawG()
        ' Nothing is drawn until a file is loaded and each of the three lists has a selection.
        If Not G_Init Or Chroms.SelectedIndex = -1 Or Vars.SelectedIndex = -1 Or Units.SelectedIndex = -1 Then Exit Sub
        Dim C As Integer = Chroms.SelectedIndex + 1
        Dim Var As String = CStr(Vars.SelectedItem)
        Dim Y As Double
        ' With one accession per page, the page is the selected row. Otherwise the rows are cut
        ' into pages of G_Pg and the last page may be shorter: 10 accessions at 4 per page give
        ' rows 5 to 8 on page 2 and rows 9 and 10 on page 3.
        If G_Pg = 1 Then
            G_1 = Act_Acc : G_2 = Act_Acc
        Else
            G_1 = ((Pg - 1) * G_Pg) + 1
            If G_1 + G_Pg > UNb Then G_2 = UNb Else G_2 = G_1 + G_Pg - 1
        End If
        L_Acc.Text = G_1 & " to " & G_2
        With Chart1
            ' The chart is rebuilt from scratch on each draw, with one chart area, title and
            ' series per accession, each keyed by the accession's displayed name.
            .Titles.Clear() : .ChartAreas.Clear() : .Series.Clear()
            For AC As Integer = G_1 To G_2
                Dim i As Integer = OUn(AC)
                .ChartAreas.Add(UName(i))
                .Titles.Add(UName(i)).DockedToChartArea = UName(i)
                ' The x axis runs from the start of the chromosome's first window to the end of
                ' its last one.
                .ChartAreas(UName(i)).AxisX.Minimum = RCh(C).W(1).PD
                .ChartAreas(UName(i)).AxisX.Maximum = RCh(C).W(UBound(RCh(C).W)).PF
                .ChartAreas(UName(i)).AxisX.Title = RCh(C).N
                .ChartAreas(UName(i)).AxisY.Title = Var & If(V_Percent.Checked AndAlso Counts.Contains(Var), " (%)", "")
                With .Series.Add(UName(i))
                    .ChartArea = UName(i)
                    .ChartType = SeriesChartType.FastLine
                    ' The colour depends on the chromosome, not the accession, and cycles through
                    ' 30 entries.
                    .Color = Couleurs(C Mod 30)
                    .IsVisibleInLegend = False
                    For W As Integer = 1 To UBound(RCh(C).W)
                        Y = Value(RCh(C).W(W).V(i), Var)
                        ' Counts shown in percent are divided by that accession's NB in the
                        ' window: A = 12 with NB = 48 plots 25. A window with NB of 0 plots 0
                        ' instead of dividing.
                        If V_Percent.Checked AndAlso Counts.Contains(Var) Then
                            If RCh(C).W(W).V(i).NB > 0 Then Y = Y / RCh(C).W(W).V(i).NB * 100 Else Y = 0
                        End If
                        ' Each window becomes one point at its middle: From 1000 To 1999 gives x =
                        ' 1499.5.
                        .Points.AddXY((RCh(C).W(W).PD + RCh(C).W(W).PF) / 2, Y)
                    Next
                End With
            Next
        End With
    End Sub

    ''' <summary>Fills Units with UName, sorted, and OUn with the accession of each sorted row.</summary>
    Private Sub Fill_Units()
        With Units
            ' The rows are read back in the list's own order, so OUn is rebuilt by name lookup
            ' right after.
            .Items.Clear()
            For i As Integer = 1 To UNb
                .Items.Add(UName(i))
            Next
            ReDim OUn(.Items.Count)
            ' Each row is matched to the first accession with an equal name, ignoring case under
            ' Option Compare Text. Accessions with identical names therefore all point at the
            ' first of them.
            For Vn As Integer = 1 To .Items.Count
                For C_N As Integer = 1 To UNb
                    If UName(C_N) = .Items(Vn - 1) Then OUn(Vn) = C_N : Exit For
                Next
            Next
            ' Selecting row 0 raises Units_SelectedIndexChanged, which resets Act_Acc to 1.
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub Input_File_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Input_File.Click
        Dim FT1 As String = ""
        Dim Retour As Integer
        ' The label is reset first, so a cancelled choice leaves no stale file name shown.
        FichDis.Text = "No selected file..."
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Window statistics file results|Stats-Window-*.txt"
        Fich_Opt.DialogTitle = "Choose the window results file to view"
        Chx_Fichier(Fich_Opt, Retour)
        ' On a non-zero Retour the data already loaded are left as they were.
        If Retour <> 0 Then Exit Sub
        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, FT1)

        ' Read_window fills the module's UName and UNb: this window keeps them as its own and
        ' gives the module back the accessions it had.
        Dim PC As New Ploid_Conf, U0() As String = Déclarations.UName, N0 As Integer = Déclarations.UNb
        ' Ploid_Conf is used here only as a reader: it is pointed at the chosen file, and it is
        ' disposed once its results are taken.
        PC.Repert2 = Repert1 : PC.Fich2 = Fich1
        PC.Def_Pl.SelectedIndex = 0
        PC.Read_window(Retour)
        ' The configuration text CT is kept for Info_Stats.
        RCh = PC.RCh : A_Param = PC.CT : UName = Déclarations.UName : UNb = Déclarations.UNb
        Déclarations.UName = U0 : Déclarations.UNb = N0
        PC.Dispose()
        ' Retour is tested only after the module's accessions are given back, so a failed read
        ' still leaves them restored.
        If Retour <> 0 Then Exit Sub

        ' The variables are the per-accession columns of the title line: "S1-MD", "S1-ED"...
        Dim S As String = ""
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
        ' Reading stops at the "# NChr" title line. If there is no such line, S ends as the last
        ' line of the file.
        Do Until EOF(1) Or Strings.Left(S, 6) = "# NChr"
            S = LineInput(1)
        Loop
        FileClose(1)
        Dim St() As String = Split(S, vbTab)
        G_Init = False
        Vars.Items.Clear()
        ' Columns 0 to 4 are fixed, and the rest repeat the same variables once per accession. The
        ' variables are read from the first accession's block: with UNb = 3 and 71 columns, (70 -
        ' 4) \ 3 = 22 variables sit in columns 5 to 26, and "S1-MD" with UName(1) = "S1" gives
        ' "MD".
        For i As Integer = 5 To 4 + (UBound(St) - 4) \ UNb
            Vars.Items.Add(Mid(St(i), Len(UName(1)) + 2))
        Next
        Vars.SelectedIndex = 0
        Chroms.Items.Clear()
        For i As Integer = 1 To UBound(RCh)
            Chroms.Items.Add(RCh(i).N)
        Next
        Chroms.SelectedIndex = 0
        ReDim NIind_Name(UNb)
        ' Index 0 is copied too, so NIind_Name lines up with UName from 0 to UNb.
        Array.Copy(UName, NIind_Name, UNb + 1)
        Fill_Units()
        ACC_Page.Items.Clear()
        ' A page holds at most 12 accessions, and never more than there are.
        For i As Integer = 1 To Math.Min(12, UNb)
            ACC_Page.Items.Add(i)
        Next
        ' Selecting the first entry sets G_Pg to 1 through its handler, before the state below is
        ' set and the final draw runs.
        ACC_Page.SelectedIndex = 0
        Pg = 1 : Act_Acc = 1
        Repert2 = Repert1
        FichDis.Text = Fich1
        FichId.Enabled = True
        G_Init = True
        DrawG()
    End Sub

    Private Sub FichId_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FichId.Click
        Dim FT1 As String = ""
        Dim Retour As Integer
        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Identifiers (.don)|*.don"
        ' Identifier files are looked for in the folder of the last identifier file, which starts
        ' as the window file's folder.
        Fich_Opt.InitDir = Repert2
        Fich_Opt.RequireExt = "don"
        Fich_Opt.DialogTitle = "Choose identifiers file to use"
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub
        Fich2 = Fich_Opt.FileName
        NOMFICHIER(Fich2, Repert2, Fich2, FT1)
        IFI.Chemin = Repert2
        IFI.Nom = Fich2
        ' Matching uses NIind_Name, the names as read, because UName may already carry labels from
        ' an earlier identifier.
        Lect_DonC_New(IFI, UNb, NIind_Name, Retour)
        If Retour <> 0 Then Exit Sub
        FichIdent.Text = Fich2
        ListVar.Items.Clear()
        ' Rows of IFI.Ident run from 0 to IFI.Nv. Selecting row 0 below relabels the accessions
        ' through ListVar_SelectedIndexChanged.
        For i As Integer = 0 To IFI.Nv
            ListVar.Items.Add(Trim(IFI.Ident(i, 0)))
        Next
        ListVar.Enabled = True
        ListVar.SelectedIndex = 0
    End Sub

    Private Sub ListVar_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListVar.SelectedIndexChanged
        Dim Index_Ident As Integer = ListVar.SelectedIndex
        If Index_Ident = -1 Then Exit Sub
        For i As Integer = 1 To UNb
            ' IdId maps accession i to its column in IFI.Ident. Any identifier other than the
            ' first keeps the first one in brackets, e.g. "Red-(S1)".
            UName(i) = IFI.Ident(Index_Ident, IFI.IdId(i))
            If Index_Ident > 0 Then UName(i) &= "-(" & IFI.Ident(0, IFI.IdId(i)) & ")"
        Next
        ' Relabelling can change the sort, so the rows and OUn are rebuilt before the redraw.
        Fill_Units()
        DrawG()
    End Sub

    Private Sub Selection_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Chroms.SelectedIndexChanged, Vars.SelectedIndexChanged, V_Abs.CheckedChanged
        DrawG()
    End Sub

    Private Sub Units_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Units.SelectedIndexChanged
        ' With one accession per page, Pg follows the selected row, so Record_Graphs saves the
        ' accession shown.
        Act_Acc = Units.SelectedIndex + 1
        If G_Pg = 1 Then Pg = Act_Acc : DrawG()
    End Sub

    Private Sub ACC_Page_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ACC_Page.SelectedIndexChanged
        ' A new page size restarts at page 1. The Units list can be used only when there is one
        ' accession per page.
        G_Pg = CInt(ACC_Page.SelectedItem)
        Pg = 1
        Units.Enabled = (G_Pg = 1)
        DrawG()
    End Sub

    Private Sub M_Prev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles M_Prev.Click
        If G_Pg = 1 Then
            ' In one-per-page mode, moving the Units selection is enough, because its handler
            ' redraws.
            If Units.SelectedIndex > 0 Then Units.SelectedIndex -= 1
        ElseIf Pg > 1 Then
            Pg -= 1
            DrawG()
        End If
    End Sub

    Private Sub M_Next_Click(ByVal sender As Object, ByVal e As EventArgs) Handles M_Next.Click
        If G_Pg = 1 Then
            If Units.SelectedIndex < Units.Items.Count - 1 Then Units.SelectedIndex += 1
        ElseIf Pg < UNb / G_Pg Then
            Pg += 1
            DrawG()
        End If
    End Sub

    Private Sub Info_Stats_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Info_Stats.Click
        Title = "Parameters analysis of current results file"
        ' The message gives the file's name and folder, then the configuration text read with the
        ' file.
        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Msg &= A_Param & vbCrLf
        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()
    End Sub

    Private Sub Copier_Graph_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Copier_Graph.MouseDown
        ' The left button copies a vector EMF, and any other button copies a bitmap.
        Clipboard.Clear()
        Dim stream As New MemoryStream()
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Chart1.SaveImage(stream, ChartImageFormat.EmfDual)
                ' SaveImage leaves the stream at its end, so it is rewound for Metafile to read
                ' the image from the start.
                stream.Seek(0, SeekOrigin.Begin)
                ClipboardMetafileHelper.PutEnhMetafileOnClipboard(Me.Handle, New Metafile(stream))
            Else
                Chart1.SaveImage(stream, ImageFormat.Bmp)
                Clipboard.SetDataObject(New Bitmap(stream))
            End If
        Finally
            stream.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the graph as EMF in a folder named after the file and the variable: the current page
    ''' with the left button, every page with the right one.
    ''' </summary>
    Private Sub Record_Graphs_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Record_Graphs.MouseDown
        ' The folder is the input file's folder and its name without extension, plus "-" and the
        ' variable: "Stats-Window-x.txt" with MD gives "Stats-Window-x-MD".
        Dim RepertS As String = Repert1 & Strings.Left(Fich1, InStrRev(Fich1, ".") - 1) & "-" & CStr(Vars.SelectedItem)
        Directory.CreateDirectory(RepertS)
        RepertS &= "\Window_" & Chroms.SelectedItem & "_"
        Dim C_Pg As Integer = Pg, C_Ac As Integer = Act_Acc
        Dim P1 As Integer = Pg, P2 As Integer = Pg
        ' The right button saves every page: 10 accessions at 4 per page give Ceiling(2.5) = 3
        ' pages.
        If e.Button = Windows.Forms.MouseButtons.Right Then P1 = 1 : P2 = CInt(Math.Ceiling(UNb / G_Pg))
        ' Pg, and Act_Acc in one-per-page mode, are stepped directly and DrawG runs for each page.
        ' G_1 and G_2 then name each file after the page's first and last accessions.
        For Pg = P1 To P2
            If G_Pg = 1 Then Act_Acc = Pg
            DrawG()
            Chart1.SaveImage(RepertS & UName(OUn(G_1)) & If(G_2 > G_1, "-" & UName(OUn(G_2)), "") & ".emf", ImageFormat.Emf)
        Next
        ' The page and accession shown before saving are restored and drawn again.
        Pg = C_Pg : Act_Acc = C_Ac
        DrawG()
    End Sub

    Private Sub Graph_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        If Init Then
            Init = False
            Input_File_Click(Input_File, New EventArgs)
        End If
    End Sub

    Private Sub Graph_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The font is scaled by the shared factor FTP and set bold.
        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)
    End Sub
End Class
