' Reads a chromosome segmentation file and shows it as coloured bars, one row per chromosome with
' four stacked tracks. It can also export the same picture to an EMF file or list each group's
' share of length in a results window. A successful load in Seg_Open_Click runs FSeg_Read, which
' fills HISeg, the brushes, the alphabetical order OChr and the contribution table CT, then clears
' Init so Picture1_Paint and Save_EMF_Click can draw. Both drawing routines walk chromosomes in
' OChr order and treat a segment as running from its own position to the next line's, so the last
' line of each chromosome only marks an end. Option Compare Text makes the name sort and the
' "Musa" test case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports RichTextBoxPrintCtrl
Friend Class CHR_Segment_Visu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stays True until a file loads successfully; while True, Paint returns without drawing and
    ''' every activation reopens the file dialog.
    ''' </summary>
    Private Init As Boolean = True
    Private Retour As Integer
    Private Repert1 As String
    Private Repert2 As String
    Private Fich1 As String
    Private Fich2 As String
    Private TTfile As String
    ''' <summary>
    ''' Chromosome names indexed by file number, read only to build OChr.
    ''' </summary>
    Private Ch() As String
    Private NbChr As Integer
    ''' <summary>
    ''' Position read from the "Chromosomes:" line; both drawings scale it to the full usable width.
    ''' </summary>
    Private MaxPos As Long
    Private Fc As Long
    Public UName() As String
    Public UNameAl() As String
    ''' <summary>
    ''' Palette index per group, looked up in Couleurs for the screen brushes and for the EMF
    ''' colours.
    ''' </summary>
    Private CAl() As Byte
    Public UNb As Integer
    Public UNbAl As Integer
    Private But As System.Windows.Forms.ToolStripMenuItem
    Private Chr_Lim() As Single
    Private W_Type As String
    Private W_Len As Long
    Private W_S As Long
    Private Mx_DN As Integer
    Private A_Param As String
    Private G_Init As Boolean
    ''' <summary>
    ''' OChr(k) holds the file number of the k-th chromosome in alphabetical order; CT rows and both
    ''' drawings follow it.
    ''' </summary>
    Private OChr() As Short
    Private OUn() As Short
    Private IFI As Ifiant = New Ifiant()
    Private Index_Ident As Short
    Private NbD(,) As Long
    Private F_Zoom As Byte
    Private FConcat As Boolean
    Private R_Seg As String
    Private F_Seg As String
    Private R_EMF As String
    Private F_EMF As String
    Private Tail_Pol As Short
    Private Police_Active As System.Drawing.Font = CType(Control.DefaultFont.Clone(), System.Drawing.Font)
    Private Brush() As System.Drawing.SolidBrush
    ''' <summary>
    ''' Parsed file: LV(P) is indexed by file chromosome number, and each segment line's Al(1) to
    ''' Al(4) holds a group index for one track, where -1 means nothing is drawn or counted.
    ''' </summary>
    Private HISeg As Chr_Seg
    ''' <summary>
    ''' Marker positions in the same units as segment positions, indexed by a chromosome's sorted
    ''' rank P0 rather than its file number; used only when TTfile is "Musa".
    ''' </summary>
    Private CM() As Single
    Private CT As CHR_Ct
    ''' <summary>
    ''' LV(0).Al holds whole-file group percentages; LV(1 to NbChr) follow OChr order, each with
    ''' per-segment Vals and its own group percentages in Al.
    ''' </summary>
    Public Structure CHR_Ct
        Public Name As String
        Public LV() As CT
        Public Structure CT
            Public Chr_Num As Byte
            Public Chr_Name As String
            Public Vals() As PC
            Public Al() As Single
        End Structure
        Public Structure PC
            ''' <summary>
            ''' Pos is the segment's end position, PosPC its length, and Al the length weighted by
            ''' how many tracks carry each group.
            ''' </summary>
            Public Pos As Single
            Public PosPC As Single
            Public Al() As Single
        End Structure
    End Structure
    ''' <summary>
    ''' Writes CT as a tab-separated table into a new results window: a header of group names, one
    ''' row per chromosome, then a Total row.
    ''' </summary>
    Private Sub Contr_Group_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Contr_Group.Click
        Dim Titre, TL As String
        Dim i1, i2 As Integer
        Titre = "Group contributions (% length) for accession: " & HISeg.Name
        ' Each call adds a new window to the global Results array; ReDim Preserve keeps the
        ' windows already open.
        NbRes = NbRes + 1 : NbResAct = NbResAct + 1 : Marge_Droite = 0
        ReDim Preserve Results(NbRes) : ReDim TabPos(0)
        Results(NbRes) = New Resultats()
        Results(NbRes).MdiParent = TELLAVEL_Main
        Results(NbRes).Initial()
        Results(NbRes).Text = Titre
        TL = "Group contributions (% length) for accession: " & HISeg.Name & vbCrLf & vbCrLf
        Results(NbRes).Text1.SelectedText = TL
        ' The window stays minimized while text is appended and is restored to Normal at the end.
        Results(NbRes).WindowState = FormWindowState.Minimized

        TL = "Chromosom"
        ' Columns run over groups 0 to UNbAl, the same index used in every Al array.
        For i1 = 0 To UNbAl
            TL = TL & vbTab & UNameAl(i1)
        Next i1
        TL = TL & vbCrLf
        Results(NbRes).Text1.SelectedText = TL
        With CT
            ' Rows come out in alphabetical order because FSeg_Read filled CT.LV through OChr.
            For i2 = 1 To NbChr
                With .LV(i2)
                    TL = .Chr_Name
                    For i1 = 0 To UNbAl
                        ' Values are rounded to one decimal and then shown with two, e.g. 33.333
                        ' becomes 33.3 and prints as "33.30".
                        TL = TL & vbTab & Format(Math.Round(.Al(i1), 1), "0.00")
                    Next
                    TL = TL & vbCrLf
                    Results(NbRes).Text1.SelectedText = TL
                End With
            Next
            ' LV(0) holds percentages for the whole file, weighted by chromosome length.
            With .LV(0)
                TL = "Total"
                For i1 = 0 To UNbAl
                    TL = TL & vbTab & Format(Math.Round(.Al(i1), 1), "0.00")
                Next
                TL = TL & vbCrLf
                Results(NbRes).Text1.SelectedText = TL
            End With
        End With
        Results(NbRes).Text1.SelectionStart = 0
        Results(NbRes).Text1.Refresh()
        Results(NbRes).Visible = True
        Results(NbRes).WindowState = FormWindowState.Normal
    End Sub
    ''' <summary>
    ''' Only invalidates Picture1; the drawing itself happens in Picture1_Paint.
    ''' </summary>
    Public Sub DrawCHR()
        Picture1.Refresh()
    End Sub
    ''' <summary>
    ''' Retour is set to 1 up front, stays 1 when the identifier line does not match, becomes 97 on
    ''' a colour-count mismatch and 0 on success. With On Error GoTo 0, a runtime error from a
    ''' malformed field goes to the caller instead of setting Retour.
    ''' </summary>
    Private Sub FSeg_Read(ByRef Retour As Integer)
        Dim i1, i2, P, PN As Integer
        Dim F_Unit As Integer
        Dim Dch, Ch1 As String
        Dim OChr1, OChr2, NomP As String
        Dim XLim As Single
        Dim Tot As Single
        Dim OSAl() As String
        Dim i0 As Integer
        Dim R, C As Integer
        Dim Pos As Long
        Dim Mem_Pos As Long
        Dim S2 As String
        F_Unit = FreeFile()
        FileOpen(F_Unit, R_Seg & "\" & F_Seg, OpenMode.Input)
        Retour = 1
        On Error GoTo 0
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        Dch = LineInput(F_Unit) 'Identifiant
        ' The first 40 characters must match the marker exactly; otherwise nothing is parsed and
        ' Retour stays 1.
        If Strings.Left(Dch, 40) = "#TELLAVEL-Div-ChromosomeSegmentationFile" Then
            HISeg = New Chr_Seg
            Dch = LineInput(F_Unit) : HISeg.Name = Trim(Dch)
            'TTfile
            TTfile = ""
            ' Each non-empty line before "Chromosomes:" overwrites TTfile with its first four
            ' characters, so the last such line wins.
            Do
                Dch = LineInput(F_Unit)
                If Not Strings.Left(Dch, 12) = "Chromosomes:" Then
                    If Len(Dch) > 0 Then
                        TTfile = Strings.Left(Dch, 4)
                    End If
                Else
                    Exit Do
                End If
            Loop
            ' Field 0 is the label, field 1 the chromosome count and field 2 MaxPos.
            OSAl = Split(Dch, vbTab)
            NbChr = OSAl(1)
            MaxPos = OSAl(2)
            ' Field 0 is UNbAl and names start at field 2, so groups 0 to UNbAl need UNbAl + 1
            ' names; a count of 3 reads fields 2 to 5.
            Dch = LineInput(F_Unit) : OSAl = Split(Dch, vbTab) 'Liste des marqueurs
            UNbAl = OSAl(0) 'Nombre de marqueurs
            ReDim UNameAl(UNbAl), CAl(UNbAl), Ch(NbChr), Chr_Lim(NbChr)
            For i2 = 0 To UNbAl
                UNameAl(i2) = OSAl(i2 + 2)
            Next
            Dch = LineInput(F_Unit) : OSAl = Split(Dch, vbTab) 'Liste des couleurs 
            ' The colour line must declare the same count; otherwise Retour becomes 97 and the
            ' chromosome blocks are not read.
            If OSAl(0) <> UNbAl Then
                Retour = 97
            Else
                For i2 = 0 To UNbAl
                    CAl(i2) = OSAl(i2 + 2)
                Next i2
                ReDim Brush(UNbAl)
                Brush(0) = New SolidBrush(Color.Gray) : UNameAl(0) = "N.D."
                ' One brush per group from the palette entry named by CAl; Paint indexes this
                ' array directly with a track's group value.
                For i2 = 0 To UNbAl
                    Brush(i2) = New SolidBrush(Couleurs(CAl(i2)))
                Next
                ' This line is read and discarded.
                Dch = LineInput(F_Unit) 'Nombre de chromosomes
                ReDim HISeg.LV(NbChr)
                For i1 = 1 To NbChr
                    Dch = LineInput(F_Unit) : OSAl = Split(Dch, vbTab)
                    ' Header fields are the file number, name and limit; the file number directly
                    ' indexes HISeg.LV, Ch and Chr_Lim, so it must lie in 1 to NbChr.
                    P = OSAl(0) : HISeg.LV(P).Chr_Num = P : Ch(P) = OSAl(1) : HISeg.LV(P).Chr_Name = OSAl(1)
                    Chr_Lim(P) = OSAl(2)
                    ' Segment lines are read until one splits into a single field (such as an
                    ' empty line). That line is consumed, so the next pass starts on the next
                    ' header.
                    PN = 0 : Dch = LineInput(F_Unit) : OSAl = Split(Dch, vbTab)
                    Do
                        ReDim Preserve HISeg.LV(P).a(PN)
                        HISeg.LV(P).a(PN).Pos = Val(OSAl(0))
                        ' Fields 0 to 4 are copied, so Al(0) repeats the position and Al(1) to
                        ' Al(4) are the four tracks.
                        ReDim HISeg.LV(P).a(PN).Al(4)
                        For i2 = 0 To 4
                            HISeg.LV(P).a(PN).Al(i2) = OSAl(i2)
                        Next
                        PN += 1 : Dch = LineInput(F_Unit) : OSAl = Split(Dch, vbTab)
                    Loop While UBound(OSAl) > 0
                Next i1
                Retour = 0
                'Ordre alphabétique des chromosomes
                ReDim OChr(NbChr)
                ' Selection sort by repeated minimum: each pass keeps the smallest name strictly
                ' above the previous pick. OChr(1) is preset to 1 because the first pass starts
                ' with Ch(1) as its bound. With chr2, chr1, chr10 this gives 2, 3, 1, which is
                ' text order (chr1, chr10, chr2).
                Dch = Ch(1) : Ch1 = "" : PN = 1 : OChr(1) = 1
                Do
                    For P = 1 To NbChr
                        If Ch(P) > Ch1 And Ch(P) < Dch Then
                            Dch = Ch(P) : OChr(PN) = P
                        End If
                    Next
                    ' The previous pick becomes the new lower bound, and the long "z" string
                    ' resets the upper bound for the next pass.
                    Ch1 = Ch(OChr(PN)) : Dch = "zzzzzzzzzzzzzzz"
                    PN += 1
                Loop While PN <= NbChr
                'Contributions des groupes
                ReDim CT.LV(NbChr)
                ' Builds CT in sorted order. Each Vals entry first counts how many of the four
                ' tracks carry each group in that segment.
                For P = 1 To NbChr
                    With HISeg.LV(OChr(P))
                        CT.LV(P).Chr_Name = .Chr_Name
                        CT.LV(P).Chr_Num = .Chr_Num
                        ' One entry per segment, leaving out the last line, which only gives the
                        ' final end position.
                        ReDim CT.LV(P).Vals(UBound(.a) - 1)
                        For PN = 0 To UBound(.a) - 1
                            With .a(PN)
                                ReDim CT.LV(P).Vals(PN).Al(UNbAl)
                                ' The segment's end is the next line's position.
                                CT.LV(P).Vals(PN).Pos = HISeg.LV(OChr(P)).a(PN + 1).Pos
                                For i2 = 1 To 4
                                    ' Tracks set to -1 are skipped; groups 1, 1, 2, -1 give
                                    ' Al(1)=2 and Al(2)=1.
                                    If .Al(i2) >= 0 Then CT.LV(P).Vals(PN).Al(.Al(i2)) += 1
                                Next
                            End With
                        Next
                    End With
                Next
                ' Collects raw weighted lengths over all chromosomes before any normalisation.
                ReDim CT.LV(0).Al(UNbAl)
                For P = 1 To NbChr
                    With CT.LV(P)
                        ' The first segment's length is measured from position 0.
                        .Vals(0).PosPC = .Vals(0).Pos
                        For PN = UBound(.Vals) To 1 Step -1
                            With .Vals(PN)
                                ' Length is this end minus the previous end; ends 100 and 250 give
                                ' lengths 100 and 150.
                                .PosPC = .Pos - CT.LV(P).Vals(PN - 1).Pos
                            End With
                        Next
                        For i2 = 0 To UNbAl
                            For PN = 0 To UBound(.Vals)
                                ' Counts become weighted lengths: 2 tracks over a length of 150
                                ' give 300.
                                If .Vals(PN).Al(i2) >= 0 Then .Vals(PN).Al(i2) = .Vals(PN).PosPC * .Vals(PN).Al(i2)
                            Next
                        Next
                        ReDim .Al(UNbAl)
                        For PN = 0 To UBound(.Vals)
                            For i2 = 0 To UNbAl
                                .Al(i2) += .Vals(PN).Al(i2)
                                ' The total receives values before each chromosome is normalised,
                                ' so it is weighted by length, not a mean of percentages.
                                ' Chromosome A (length 100, all four tracks group 1) adds 400, and
                                ' B (length 300, all group 2) adds 1200, giving 25% and 75%.
                                CT.LV(0).Al(i2) += .Vals(PN).Al(i2)
                            Next
                        Next
                        Tot = 0
                        For i2 = 0 To UNbAl
                            Tot += .Al(i2)
                        Next
                        ' A chromosome whose tracks are all -1 keeps zeros instead of dividing by
                        ' zero.
                        If Tot > 0 Then
                            For i2 = 0 To UNbAl
                                .Al(i2) = .Al(i2) / Tot * 100
                            Next
                        End If
                    End With
                Next
                ' The whole-file row is normalised the same way.
                Tot = 0
                For i2 = 0 To UNbAl
                    Tot += CT.LV(0).Al(i2)
                Next
                If Tot > 0 Then
                    For i2 = 0 To UNbAl
                        CT.LV(0).Al(i2) = CT.LV(0).Al(i2) / Tot * 100
                    Next
                End If
            End If
        End If
        FileClose(F_Unit)
        ' On 0 no message is shown; each nonzero code gets a critical message box, and
        ' Seg_Open_Click stops before drawing.
        If Retour = 1 Then
            Title = "File error !"
            Msg = "Selected file is not a TELLAVEL-Div Chromosome segmentation file" & vbCrLf
            Msg = Msg & "Please select another file..." & vbCrLf
            Msg = Msg & Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical : Response = MsgBox(Msg, DgDef, Title)
        ElseIf Retour = 95 Then
            Title = "File error !"
            Msg = "Selected file has not the same Alleles identifiers colour" & vbCrLf
            Msg = Msg & "Please select another file..." & vbCrLf
            Msg = Msg & Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical : Response = MsgBox(Msg, DgDef, Title)
        ElseIf Retour = 96 Then
            Title = "File error !"
            Msg = "Selected file has not the same Alleles identifiers name" & vbCrLf
            Msg = Msg & "Please select another file..." & vbCrLf
            Msg = Msg & Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical : Response = MsgBox(Msg, DgDef, Title)
        ElseIf Retour = 97 Then
            Title = "File error !"
            Msg = "Selected file has not the same Alleles identifiers number" & vbCrLf
            Msg = Msg & "Please select another file..." & vbCrLf
            Msg = Msg & Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical : Response = MsgBox(Msg, DgDef, Title)
        ElseIf Retour = 98 Then
            Title = "File error !"
            Msg = "Selected file has not the same chromosomes identifiaction" & vbCrLf
            Msg = Msg & "Please select another file..." & vbCrLf
            Msg = Msg & Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical : Response = MsgBox(Msg, DgDef, Title)
        ElseIf Retour = 99 Then
            Title = "File error !"
            Msg = "Selected file has not the right number of chromosomes" & vbCrLf
            Msg = Msg & "Please select another file..." & vbCrLf
            Msg = Msg & Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical : Response = MsgBox(Msg, DgDef, Title)
        ElseIf Retour <> 0 Then
            Title = "File error !"
            Msg = "Selected file is not at the right format" & vbCrLf
            Msg = Msg & "Please select another file..." & vbCrLf
            Msg = Msg & Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical : Response = MsgBox(Msg, DgDef, Title)
        End If
        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
    End Sub
    ''' <summary>
    ''' Cancelling the dialog leaves Init True, so the next activation asks again.
    ''' </summary>
    Private Sub CHR_Segment_Visu_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Init Then
            Seg_Open_Click(Seg_Open, New System.EventArgs())
        End If
    End Sub
    Private Sub CHR_Segment_Visu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form font is scaled by the global FTP and made bold.
        Me.Font = New System.Drawing.Font(Me.Font.Name, Me.Font.Size * FTP, System.Drawing.FontStyle.Bold)
        Init = True : Fc = 10000000
        Picture1.Width = Panel1.Width : Picture1.Height = Panel1.Height
        ' Only entries 1 to 11 are set; index 0 is never read by Paint or the EMF export.
        ReDim CM(11)
        CM(1) = 26.121155F
        CM(2) = 2.8721297F
        CM(3) = 16.252605F
        CM(4) = 15.752271F
        CM(5) = 23.601627F
        CM(6) = 20.735128F
        CM(7) = 19.795256F
        CM(8) = 23.611526F
        CM(9) = 22.421585F
        CM(10) = 3.0373733F
        CM(11) = 12.475948F
    End Sub
    Private Sub Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Resize
        ' Paint resizes Picture1 to the panel width and a content-based height, so any mismatch
        ' triggers a repaint.
        If Picture1.Width <> Panel1.Width Or Picture1.Height <> Panel1.Height Then
            Picture1.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Redraws everything on each paint: a centred title, then one 60-pixel row per sorted
    ''' chromosome, then a legend.
    ''' </summary>
    Private Sub Picture1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
        On Error GoTo 0
        Dim P0, P, q, N, X, Y As Integer
        Dim PolRe, W, H, XMaxL, YdepRe As Single
        Dim XLIM1, XLIM2 As Single
        Dim CHRLim1, CHRLim2 As Long
        Dim RHigh As Integer
        Dim Larg As Integer
        Dim CouSeq As Boolean
        Dim Pinceau1 As Pen = New Pen(Color.Blue, 2)
        Dim YdepChr, YFChr, DigYdep, Haut, HChar As Integer
        Dim Pt, Pte, EchX, ASE, Echr As Single
        Dim coord As SizeF
        Dim XdepCete As Integer
        Dim N1, N2, N0 As Integer
        Dim SChr As String
        Tail_Pol = CShort(Police_Active.Size)
        Dim FontG As New Font(Police_Active.Name, Tail_Pol, FontStyle.Bold)
        Dim FontP As New Font(Police_Active.Name, Tail_Pol, FontStyle.Regular)
        Dim FontR As New Font(Police_Active.Name, Tail_Pol + 1, FontStyle.Regular)
        Dim TSol As SolidBrush = New SolidBrush(Color.Black)
        Dim RSol As SolidBrush = New SolidBrush(Color.Red)
        On Error GoTo ErrDGR
        ' Exits before any drawing until a file is loaded.
        If Init Then Exit Sub
        Dim gra As Graphics
        gra = e.Graphics
        gra.Clear(Color.White)
        W = Panel1.Width : H = Panel1.Height
        ' Pixel layout: a 40-pixel left margin, a drawing width of W - 80, a row pitch of 60 and a
        ' track height of 10.
        DigYdep = 30 : YdepChr = 30 : YFChr = 15 : Pte = 40 : XMaxL = W - Pte - 40
        HChar = H - YdepChr - DigYdep
        Haut = YFChr * 4.0
        ASE = Pte : Pt = 0 : PolRe = 10
        ' Content height, e.g. 12 chromosomes give 12 × 60 + 60 = 780 pixels; Picture1 is resized
        ' to it.
        H = NbChr * Haut + YdepChr + DigYdep
        Picture1.Width = CInt(W) : Picture1.Height = CInt(H)
        ' Pixels per position unit: W = 1000 and MaxPos = 50,000,000 give 920 / 50,000,000 =
        ' 1.84e-5.
        XLIM2 = MaxPos : XLIM1 = NbChr * Haut : EchX = XMaxL / XLIM2
        SChr = HISeg.Name : coord = gra.MeasureString(SChr, FontG)
        gra.DrawString(SChr, FontG, TSol, (W - coord.Width) / 2, 0)
        Pt = 15
        For P0 = 1 To NbChr
            P = OChr(P0)
            With HISeg.LV(P)
                ' The name sits 30 pixels below the row top.
                gra.DrawString(.Chr_Name, FontR, TSol, 0, Pt + 3 * PolRe)
                For q = 0 To UBound(.a) - 1
                    ' Using the scale above, a segment from 10,000,000 to 20,000,000 starts at x =
                    ' 40 + 184 = 224 and is 184 pixels wide.
                    XdepCete = CInt(ASE + .a(q).Pos * EchX)
                    Larg = CInt((.a(q + 1).Pos - .a(q).Pos) * EchX)
                    For N2 = 1 To 4
                        ' Track tops are Pt + 2 + 13 × (N2 - 1), e.g. 17, 30, 43 and 56 for Pt =
                        ' 15. Track N2 shows Al(5 - N2), so the top track is Al(4).
                        N1 = CInt(Pt + (N2 - 1) * PolRe + 2 + (N2 - 1) * 3)
                        If .a(q).Al(5 - N2) <> -1 Then
                            ' The track's group value indexes Brush directly.
                            gra.FillRectangle(Brush(.a(q).Al(5 - N2)), XdepCete, N1, Larg, PolRe)
                            ' On the last segment of each row, a yellow 10-pixel circle is drawn
                            ' at CM(P0) on every track that has a value.
                            If q = UBound(.a) - 1 AndAlso TTfile = "Musa" Then
                                X = CInt(ASE + CM(P0) * EchX)
                                gra.DrawEllipse(Pinceau1, X - 5, N1 - 1, 10, 10)
                                gra.FillEllipse(Brushes.Yellow, X - 5, N1 - 1, 10, 10)
                            End If
                        End If
                    Next
                Next
            End With
            ' Advances to the next 60-pixel row.
            Pt = Pt + Haut
        Next P0
        ' The legend splits the width into UNbAl + 2 columns, each with a 20×15 swatch followed by
        ' the group name.
        N1 = W / (UNbAl + 2) : N2 = Pt
        For N0 = 0 To UNbAl
            gra.FillRectangle(Brush(N0), N1 * N0, N2, 20, 15)
            gra.DrawString(UNameAl(N0), FontG, TSol, N1 * N0 + 20, N2 - 0)
        Next N0
        gra = Nothing
        Exit Sub
ErrDGR:
        ' Error 480 warns about memory, 482 is ignored silently, and any other error shows its
        ' number and description.
        If Err.Number <> 0 Then
            If Err.Number = 480 Then
                Msg = "Error: " & Str(Err.Number) & " in " & Err.Source & vbCrLf
                Msg = Msg & "Not enough resource memory. Reduice zoom factor or window size and try again"
                MsgBox(Msg, 0, "Warning") : Err.Clear()
            ElseIf Err.Number = 482 Then
            Else
                Title = "Procedure aborted !"
                Msg = "Error number: " & Str(Err.Number) & " in " & Err.Source & vbCrLf & Err.Description
                DgDef = MsgBoxStyle.Critical : Response = MsgBox(Msg, DgDef, Title)
            End If
            Err.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Writes the same picture as an Enhanced Metafile through GDI handles, with coordinates in
    ''' hundredths of a millimetre.
    ''' </summary>
    Private Sub Save_EMF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_EMF.Click
        Dim X0, Y0, X1, X2, Pte, HE, XMaxL, W, H, PolRe, DigYdep, YdepChr, YFChr, DLarg, XLIM1, XLIM2, XTexte, YTexte, YdepRe, Larg, RHigh, YFin, N3, N4, Nx, LHo As Single
        Dim P, I1, I2, XdepCete, N0, N1, N2 As Integer
        Dim XFinCete, i15 As Integer
        Dim CHRLim1, ConB, CHRLim2, XFinCD, XDepCD As Long
        Dim Dch, Ext As String
        Dim RBlank, Fgra, NomF, RappN, NomFich, [OptionAl] As String
        Dim OChr1, OChr2, NomP As String
        Dim Pinceau As Integer
        Dim Bros As Long
        Dim CouSeq As Boolean
        Dim rFont As LOGFONT, iFont As Integer
        Dim pApiFont As Integer, pApiClr As Integer, pApiBrush As Integer
        Dim Size_Rect As Rect
        Dim hDC As Integer, cm_ps, SX(3), SY(3) As Integer
        Dim Xpos, Ypos, TextE As Integer
        Dim Tpix As M_Size
        Dim Res As Integer
        Dim Stylo, Points, Nb_ModeAP As Integer
        Dim EchX, ASE, XSty, YSty, Nx0, RYGMX, Echr As Single
        Dim Pt, DigYref, DigItot, TLTrad, TLTproc, LabXdep, NumXFin, FigXdep, FigXFin, TMax As Single
        Dim Ofig, OSty, Entete As String
        Dim LDec As Single
        Dim Espace, dans_Entete, Reponse As String
        Dim U, D, T, Arc, Epais, EpM, EpF, RLarg, OrYdeb, OrYMax As Integer
        Dim Haut, CouS, X, P0, OPen, OBrush, Graph_Pass3, DC_Ref As Integer
        Const OPT_AL_CH = "Alleles / Chromosomes"
        Dim Couleur, EMF_Opt As String
        Dim PinceauEMF As System.Windows.Forms.PaintEventArgs
        Dim Fbras, ValIde, Titre2, NomF1, NomF2, NomIden As String
        Dim FsansExt, NomFORg, Chaine As String
        Dim Tab_Proc() As String
        Ofig = "" : NomFich = ""
        Call Chx_FichInit(Fich_Opt)
        '----------------------------------------------------------------------------------------
        Fich_Opt.Filters = "Enhanced Metafile Format graphic (.EMF)|*.EMF"
        Fich_Opt.InitDir = R_Seg
        ' Keeps everything up to the last dot and appends EMF, so "A.Chr_Seg" becomes "A.EMF"; a
        ' name without a dot becomes just "EMF".
        Fich_Opt.FileName = Mid(F_Seg, 1, InStrRev(F_Seg, ".")) & "EMF"
        Fich_Opt.DefaultExt = "EMF"
        Fich_Opt.RequireExt = "EMF"
        Fich_Opt.DialogTitle = "Record EMF graph as..."
        Fich_Opt.Ecrit = True
        Fich_Opt.AddExtension = True
        Call Chx_Fichier(Fich_Opt, Retour)
        ' A nonzero Retour from the dialog means no file was chosen.
        If Retour Then Exit Sub
        F_EMF = Fich_Opt.FileName
        Call NOMFICHIER(F_EMF, R_EMF, F_EMF, NomFich)
        On Error GoTo 0
        ' Reference device context for CreateEnhMetaFile; released at the end.
        DC_Ref = GetDC(Nothing) 'Pour avoir le hDc de GDI 
        DigYdep = 40
        rFont.lfCharSet = 0 : rFont.lfPitchAndFamily = 0 : rFont.lfQuality = 2 : rFont.lfOutPrecision = 7
        rFont.lfPitchAndFamily = 50 : rFont.lfEscapement = 0 : rFont.lfOrientation = 0 : rFont.lfWeight = 400 : rFont.lfWidth = 0
        ' A negative lfHeight requests character height: 40 × the point size in logical units.
        rFont.lfHeight = -DigYdep * Police_Active.SizeInPoints
        pApiFont = CreateFontIndirect(rFont)
        ' Frame in 0.01 mm: 170 mm wide and 1800 units per chromosome below 14 chromosomes (10
        ' give 18000), otherwise 240 mm.
        Size_Rect.Top = 0 : Size_Rect.Bottom = 24000 : Size_Rect.Left = 0 : Size_Rect.Right = 17000
        If NbChr < 14 Then
            Size_Rect.Bottom = NbChr * 360 * 5
        Else : Size_Rect.Bottom = 24000
        End If
        RLarg = Size_Rect.Right
        RYGMX = Size_Rect.Bottom
        hDC = CreateEnhMetaFile(DC_Ref, R_EMF & F_EMF, Size_Rect, Nothing)
        ' In this mapping mode y grows upward, so every y value below is multiplied by ConB = -1.
        cm_ps = SetMapMode(hDC, 3) 'MM_HIMETRIC permet d'écrire directement en 1/100e de mm
        ' Track height is the frame height divided among NbChr rows of 5 units; 18000 for 10
        ' chromosomes gives DLarg = 360 and a row pitch of 1620.
        Y0 = 300 : YdepRe = 300.0 : DLarg = RYGMX / NbChr / 5 : Pte = 1500
        XMaxL = RLarg - Pte : HE = RYGMX - Y0 - YdepRe : Haut = DLarg * 4.5
        X0 = Pte : LDec = 100.0
        H = NbChr * Haut + YdepRe + Y0 : W = MaxPos : XLIM1 = NbChr * Haut
        ' Echr maps positions onto the 15500 units right of the 1500 margin.
        Echr = XMaxL / W : ConB = -1
        Res = DeleteObject(Graph_Pass3) : rFont.lfHeight = -DigYdep * (Police_Active.SizeInPoints + 2)
        rFont.lfWeight = 700 : pApiFont = CreateFontIndirect(rFont) : Graph_Pass3 = SelectObject(hDC, pApiFont)
        OChr1 = HISeg.Name
        ' The title's measured width is used to centre it horizontally.
        Res = GetTextExtentPoint32(hDC, OChr1, Len(OChr1), Tpix) : RHigh = Tpix.CY : TextE = Tpix.CX
        Xpos = CInt((RLarg - TextE) / 2) : Ypos = CInt(LDec) : CouS = RGB(0, 0, 0)
        Res = MetaText(hDC, Xpos, Ypos, OChr1, CouS)
        ' The first row starts one track height below the top.
        LDec = Ypos : LDec = DLarg
        For P0 = 1 To NbChr
            ' The previous font handle is deleted before a regular font one size larger is created
            ' for the names.
            P = OChr(P0) : Res = DeleteObject(Graph_Pass3) : rFont.lfHeight = -DigYdep * (Police_Active.SizeInPoints + 1)
            rFont.lfWeight = 400 : pApiFont = CreateFontIndirect(rFont) : Graph_Pass3 = SelectObject(hDC, pApiFont)
            ' The name baseline sits 2 track heights down in the row, nudged by 0.2 track height.
            Xpos = 0 : Ypos = (LDec + 2 * DLarg) * ConB + 0.2 * DLarg : CouS = RGB(0, 0, 0)
            Res = MetaText(hDC, Xpos, Ypos, HISeg.LV(P).Chr_Name, CouS)
            For I1 = 0 To UBound(HISeg.LV(P).a) - 1
                Ofig = Ofig & vbCrLf
                XdepCete = CInt(X0 + HISeg.LV(P).a(I1).Pos * Echr)
                XFinCete = CInt(X0 + HISeg.LV(P).a(I1 + 1).Pos * Echr)
                For N2 = 1 To 4
                    ' Tracks step by DLarg + 3; with DLarg = 360 they sit at LDec + 2, 365, 728
                    ' and 1091.
                    N1 = CInt(LDec + (N2 - 1) * DLarg + 2 + (N2 - 1) * 3)
                    If HISeg.LV(P).a(I1).Al(5 - N2) <> -1 Then
                        ' Size_Rect's fields only carry start x, top y, end x and bottom y, in the
                        ' order passed to MetaRect; the height is 0.9 track height less 100.
                        With Size_Rect : .Top = XdepCete : .Left = N1 * ConB : .Right = XFinCete : .Bottom = (N1 + DLarg * 0.9) * ConB + 100 : End With
                        CouS = RGB(Couleurs(CAl(HISeg.LV(P).a(I1).Al(5 - N2))).R, Couleurs(CAl(HISeg.LV(P).a(I1).Al(5 - N2))).G, Couleurs(CAl(HISeg.LV(P).a(I1).Al(5 - N2))).B)
                        ' Each rectangle gets a fresh pen and brush in its group colour, and the
                        ' previous handles are deleted first.
                        Res = DeleteObject(Stylo) : Stylo = CreatePen(0, 1, CouS) : OPen = SelectObject(hDC, Stylo)
                        Res = DeleteObject(CInt(Bros)) : Bros = CreateSolidBrush(CouS) : OBrush = SelectObject(hDC, CInt(Bros))
                        Res = MetaRect(hDC, Size_Rect.Top, Size_Rect.Left, Size_Rect.Right, Size_Rect.Bottom)
                        If I1 = UBound(HISeg.LV(P).a) - 1 AndAlso TTfile = "Musa" Then
                            X = CInt(X0 + CM(P0) * Echr)
                            CouS = RGB(Color.Blue.R, Color.Blue.G, Color.Blue.B)
                            Res = DeleteObject(Stylo) : Stylo = CreatePen(0, 2, CouS) : OPen = SelectObject(hDC, Stylo)
                            CouS = RGB(Color.Yellow.R, Color.Yellow.G, Color.Yellow.B)
                            Res = DeleteObject(CInt(Bros)) : Bros = CreateSolidBrush(CouS) : OBrush = SelectObject(hDC, CInt(Bros))
                            ' The circle's diameter is one track height, placed at CM(P0) like the
                            ' screen marker.
                            Res = MetaCircle(hDC, X, CInt(N1 * ConB + 50), CInt(X - DLarg), CInt(N1 * ConB - DLarg + 50))
                        End If
                    End If
                Next
            Next I1
            LDec = LDec + Haut
        Next P0
        ' The legend has UNbAl + 2 columns, each with an 800-unit swatch and the name at +900.
        XdepCete = CInt(RLarg / (UNbAl + 2)) : N1 = CInt(LDec)
        For N0 = 0 To UNbAl
            Size_Rect.Top = XdepCete * N0 : Size_Rect.Left = N1 * ConB : Size_Rect.Right = XdepCete * N0 + 800 : Size_Rect.Bottom = (N1 + DLarg) * ConB
            CouS = RGB(Couleurs(CAl(N0)).R, Couleurs(CAl(N0)).G, Couleurs(CAl(N0)).B)
            Res = DeleteObject(Stylo) : Stylo = CreatePen(0, 1, CouS) : OPen = SelectObject(hDC, Stylo)
            Res = DeleteObject(CInt(Bros)) : Bros = CreateSolidBrush(CouS) : OBrush = SelectObject(hDC, CInt(Bros))
            Res = MetaRect(hDC, Size_Rect.Top, Size_Rect.Left, Size_Rect.Right, Size_Rect.Bottom)
            Res = DeleteObject(Graph_Pass3) : rFont.lfHeight = -DigYdep * Police_Active.SizeInPoints
            rFont.lfWeight = 700
            pApiFont = CreateFontIndirect(rFont) : Graph_Pass3 = SelectObject(hDC, pApiFont)
            Xpos = XdepCete * N0 + 900 : Ypos = N1 * ConB : CouS = RGB(0, 0, 0)
            Res = MetaText(hDC, Xpos, Ypos, UNameAl(N0), CouS)
        Next N0
        Clipboard.Clear() 'Efface le presse-papier
        ' Deletes the remaining GDI objects created above.
        Res = DeleteObject(OPen) : Res = DeleteObject(Stylo) : Res = DeleteObject(pApiFont) : Res = DeleteObject(Graph_Pass3) : Res = DeleteObject(OBrush) : Res = DeleteObject(CInt(Bros))
        ' Closing finishes the file and returns a metafile handle; DeleteEnhMetaFile frees that
        ' handle while the file stays on disk.
        hDC = CloseEnhMetaFile(hDC)
        Res = DeleteEnhMetaFile(hDC)
        Res = ReleaseDC(Nothing, DC_Ref)
    End Sub
    ''' <summary>
    ''' Only runs FSeg_Read after a file is chosen, and only marks the form as loaded if the read
    ''' succeeds.
    ''' </summary>
    Private Sub Seg_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Seg_Open.Click
        Dim Nfich, RY As String
        Dim Retour As Integer
        ' Export stays disabled unless this load succeeds.
        Nfich = "" : Save_EMF.Enabled = False
        Call Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Chromosome segmentation file |*.Chr_Seg"
        Fich_Opt.DialogTitle = "Choose Segmentation file to load for " & HISeg.Name & "..."
        Call Chx_Fichier(Fich_Opt, Retour)
        If Retour Then Exit Sub
        F_Seg = Fich_Opt.FileName
        ' Splits the chosen path into folder R_Seg and name F_Seg, which FSeg_Read joins with a
        ' backslash.
        Call NOMFICHIER(F_Seg, R_Seg, F_Seg, Nfich)
        Call FSeg_Read(Retour)
        If Retour Then Exit Sub
        ' Clearing Init lets Paint draw and stops Activated from reopening the dialog.
        FichDis.Text = F_Seg : Init = False : DrawCHR() : Save_EMF.Enabled = True
    End Sub
End Class
