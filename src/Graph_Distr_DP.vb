' Draws, for each accession in a distribution results file, one curve per chromosome giving how
' many windows fall into each value class. The curve shows either the raw counts or a percentage
' of that accession's windows. Read_Depth_Distr parses the file into Ch and the header parameters,
' normalises and sorts the chromosome and accession names into OChr and OUn, and then calls DrawG.
' DrawG rebuilds every chart area and series for the accession or page chosen through Units,
' ACC_Page and the navigation buttons. G_Init stays False while loading, so control events raised
' on the way do not draw; DrawG sets it back to True. Option Compare Text makes every string
' comparison here, the name sorting included, ignore case.
Option Compare Text
Option Explicit On

Imports System.IO
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging


Partial Friend Class Graph_Distr_DP

    ''' <summary>
    ''' One accession's row for one chromosome. V is filled from index 1 to VNb, one count per
    ''' class. NB is the divisor DrawG uses for the percentage view.
    ''' </summary>
    Public Structure AccD
        Dim N As String       'Nom accession

        Dim MD As Long       'Position début
        Dim ED As Long       'Position fin
        Dim NB As Long        'Nb W par accession
        Dim V() As Integer      'Valeurs par accession x valeurs
        Dim Sum As Integer

    End Structure

    ''' <summary>
    ''' One chromosome: its name, then in D one AccD per accession. D is indexed 1 to UNb in the
    ''' order in which the accessions appeared under the first chromosome.
    ''' </summary>
    Public Structure Chr
        Dim N As String
        Dim D() As AccD
    End Structure

    Dim Init As Boolean = True    'Init démarrage

    ' What differs between the depth and the ploidy-ratio distribution files (Graph_Distr_PL): the
    ' file filter and the number of fixed columns before the classes (the depth rows have Sum).
    Protected Filtre As String = "Depth distribution (.txt)|Stats-DistrDepth-*.txt"
    Protected NFix As Integer = 8

    ''' <summary>
    ''' Repert1/Fich1 are the folder and name of the results file being shown. Repert2/Fich2 are the
    ''' folder and name of the identifiers file chosen in FichId_Click.
    ''' </summary>
    Dim Retour As Integer, Repert1 As String, Repert2 As String, Repert3 As String, Repert4 As String, Fich3 As String, Fich1 As String, Fich2 As String, Fich4 As String
    Dim NInd_Excl As Integer
    ''' <summary>
    ''' Accession names exactly as read from the results file. They stay unchanged when ListVar
    ''' relabels UName, and they are what is handed to the identifiers reader.
    ''' </summary>
    Dim NIind_Name() As String
    ''' <summary>
    ''' Chromosome data, indexed 1 to NbChr by the chromosome number found in column 0 of the data
    ''' rows.
    ''' </summary>
    Dim Ch() As Chr
    Dim Cur_Chr As Integer, NChr As Integer, NbChr As Integer, NbW As Integer
    ''' <summary>
    ''' VC holds the class column headers (VC(0) is the last fixed column). VC_N holds each class's
    ''' X value, used as the X coordinate of every point.
    ''' </summary>
    Dim Act_Acc As Integer, VC() As String, VC_N() As Single
    ''' <summary>
    ''' UName holds the displayed accession names, which double as chart area names. VNb is the
    ''' number of classes and UNb the number of accessions.
    ''' </summary>
    Public UName() As String, VNb As Integer, UNb As Integer

    Dim G_Init As Boolean
    ''' <summary>
    ''' Mx_V is the largest count in the whole file and caps Mx_Val. Mn, Stp and Mx come from the
    ''' header. G_1 to G_2 is the range of sorted positions drawn. G_Pg is the number of accessions
    ''' per page and Pg the current page.
    ''' </summary>
    Dim Mx_V As Long, NbCl As Single, Mn As Single, Mx As Single, Stp As Single, G_1 As Integer, G_2 As Integer, G_Pg As Integer, Pg As Integer
    ''' <summary>
    ''' OChr(k) and OUn(k) give the chromosome and accession index found at sorted position k. DrawG
    ''' walks positions through these maps, never raw indices.
    ''' </summary>
    Dim OChr() As Short, OUn() As Short, A_Param As String, IFI As New Ifiant, Index_Ident As Short

    ''' <summary>
    ''' Rebuilds the whole chart from scratch: one chart area per accession in positions G_1 to G_2,
    ''' and within each area one FastLine series per chromosome in sorted order.
    ''' </summary>
    Private Sub DrawG()
        ' Exits while Units has no selection, e.g. when Mx_Perc is preset in Graph_Load before any
        ' file is loaded.
        If Units.SelectedIndex = -1 Then Exit Sub

        Dim AC As Integer, i As Integer, C As Integer, j As Integer
        ' This local array of series names hides the Ch field, which is why the chromosome data
        ' below is reached through Me.Ch.
        Dim Ch As String(,)
        Dim Vmx As Integer, PerMx As Integer
        ReDim Ch(UNb, NbChr)
        ' With one accession per page the range is just the current accession. Otherwise it is
        ' page Pg: for UNb = 10 and G_Pg = 4, page 2 gives 5 to 8, and page 3 gives G_1 = 9, where
        ' 9 + 4 > 10 caps G_2 at 10.
        If G_Pg = 1 Then
            G_1 = Act_Acc
            G_2 = Act_Acc
        Else
            G_1 = ((Pg - 1) * G_Pg) + 1
            If G_1 + G_Pg > UNb Then G_2 = UNb Else G_2 = G_1 + G_Pg - 1
        End If
        L_Acc.Text = G_1 & " to " & G_2

        Vmx = Val(Mx_Val.Text)
        PerMx = Val(Mx_Perc.SelectedItem)
        Chart1.Titles.Clear()

        ' Setting G_Init here re-enables the control event handlers once a first chart has been
        ' built.
        G_Init = True

        With Chart1

            Dim LVal As Single

            .ChartAreas.Clear()
            For AC = G_1 To G_2
                i = OUn(AC)

                ' Chart area names must be unique in the collection, so the accession display
                ' names have to differ from one another.
                .ChartAreas.Add(UName(i))
                .ChartAreas(UName(i)).Visible = True
                .ChartAreas(UName(i)).InnerPlotPosition.X = 5
                .ChartAreas(UName(i)).InnerPlotPosition.Y = 0
                .ChartAreas(UName(i)).InnerPlotPosition.Width = 90
                .ChartAreas(UName(i)).InnerPlotPosition.Height = 80
                .ChartAreas(UName(i)).AxisX.IsLabelAutoFit = True
                .ChartAreas(UName(i)).AxisY.IsLabelAutoFit = True
                .ChartAreas(UName(i)).AxisX.LabelAutoFitMaxFontSize = 7
                .ChartAreas(UName(i)).AxisY.LabelAutoFitMaxFontSize = 8

                .Titles.Add(UName(i))
                ' Titles were cleared above, so with one area only Titles(0) exists. With several
                ' areas, Titles(AC - G_1) is the title just added for this area.
                If G_Pg = 1 Then
                    .Titles(0).DockedToChartArea = UName(i)
                    .Titles(0).Docking = DataVisualization.Charting.Docking.Top
                    .Titles(0).DockingOffset = -3
                    .ChartAreas(UName(i)).InnerPlotPosition.X = 5
                    .ChartAreas(UName(i)).InnerPlotPosition.Y = 0
                    .ChartAreas(UName(i)).InnerPlotPosition.Width = 92
                    .ChartAreas(UName(i)).InnerPlotPosition.Height = 95
                Else
                    .Titles(AC - G_1).DockedToChartArea = UName(i)
                    .Titles(AC - G_1).Docking = DataVisualization.Charting.Docking.Top
                    .Titles(AC - G_1).DockingOffset = -3
                    .Titles(AC - G_1).Alignment = ContentAlignment.BottomLeft
                End If
            Next
            .Series.Clear()

            For AC = G_1 To G_2
                i = OUn(AC)


                For C = 1 To NbChr
                    NChr = OChr(C)

                    ' The series name combines accession index and chromosome number, giving a
                    ' distinct name for every curve across all areas.
                    Ch(i, NChr) = i & "-" & NChr
                    .Series.Add(Ch(i, NChr))
                    .Series(Ch(i, NChr)).ChartArea = UName(i)
                    .Series(Ch(i, NChr)).ChartType = SeriesChartType.FastLine
                    .Series(Ch(i, NChr)).XValueType = ChartValueType.Single
                    .Series(Ch(i, NChr)).YValueType = ChartValueType.Single
                    ' The colour is chosen by sorted position C, so a chromosome keeps the same
                    ' colour in every area.
                    .Series(Ch(i, NChr)).Color = Couleurs(C)
                    .Series(Ch(i, NChr)).YAxisType = AxisType.Primary
                    .Series(Ch(i, NChr)).IsVisibleInLegend = False
                    ' Only the first area's series show in the legend, so each chromosome is
                    ' listed once.
                    If AC = G_1 Then
                        .Series(Ch(i, NChr)).LegendText = Me.Ch(NChr).N
                        .Series(Ch(i, NChr)).IsVisibleInLegend = True
                    End If
                    For j = 1 To VNb
                        If V_Abs.Checked = True Then
                            LVal = Me.Ch(NChr).D(i).V(j)
                            .Series(Ch(i, NChr)).Points.AddXY(VC_N(j), LVal)
                        ElseIf V_Percent.Checked = True Then
                            ' Percentage of this accession's windows that fall into class j. For
                            ' example, V = 25 with NB = 200 gives 12.5.
                            LVal = (Me.Ch(NChr).D(i).V(j) / Me.Ch(NChr).D(i).NB) * 100

                            .Series(Ch(i, NChr)).Points.AddXY(VC_N(j), LVal)
                        End If


                    Next
                Next

                .ChartAreas(UName(i)).AxisY.MajorGrid.Enabled = False
                ' Every area shares the same X range taken from the file header, so the curves
                ' line up from one accession to the next.
                .ChartAreas(UName(i)).AxisX.Minimum = Mn
                .ChartAreas(UName(i)).AxisX.Maximum = Mx
                .ChartAreas(UName(i)).AxisX.RoundAxisValues()
                .ChartAreas(UName(i)).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount

                .ChartAreas(UName(i)).AxisY.Minimum = 0
                ' The Y maximum comes from Mx_Val (counts) or Mx_Perc (percent). Both views start
                ' at 0, and the percent view uses 10-unit gridlines.
                If V_Abs.Checked = True Then
                    .ChartAreas(UName(i)).AxisY.Maximum = Vmx
                    .ChartAreas(UName(i)).AxisY.MajorGrid.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Number

                ElseIf V_Percent.Checked = True Then
                    .ChartAreas(UName(i)).AxisY.Maximum = PerMx
                    .ChartAreas(UName(i)).AxisY.Interval = 10
                End If
                .ChartAreas(UName(i)).AxisX.MajorGrid.Enabled = False
                .ChartAreas(UName(i)).AxisX.LabelStyle.Angle = 0
                .ChartAreas(UName(i)).AxisY.LabelStyle.Angle = 0

            Next AC


            .Legends(0).TextWrapThreshold = 10
            .Legends(0).Alignment = StringAlignment.Center
            .Legends(0).Docking = Docking.Bottom
            .Legends(0).LegendStyle = LegendStyle.Table
            .Legends(0).IsDockedInsideChartArea = False
            .Legends(0).DockedToChartArea = Nothing
            .Legends(0).Position.Auto = True
            .Legends(0).Docking = DataVisualization.Charting.Docking.Bottom
            .Legends(0).IsTextAutoFit = True
            .Legends(0).IsDockedInsideChartArea = False

        End With
    End Sub


    ''' <summary>
    ''' ACC_Page offers 1 to 12 accessions per page. Changing it goes back to the first page and
    ''' redraws, except while a file is being loaded.
    ''' </summary>
    Private Sub ACC_Page_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ACC_Page.SelectedIndexChanged
        G_Pg = ACC_Page.SelectedItem
        If G_Init = False Then Exit Sub

        Pg = 1
        ' Act_Acc is set too, as the list may already be on the first accession and raise no event.
        Act_Acc = 1
        ' In single mode this selection change also triggers Units_SelectedIndexChanged.
        Units.SelectedIndex = 0
        DrawG()
    End Sub
    ''' <summary>
    ''' In single mode Pg tracks the selected accession, so moving the selection lets
    ''' Units_SelectedIndexChanged do the redraw.
    ''' </summary>
    Private Sub M_Prev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles M_Prev.Click
        If G_Init = False Then Exit Sub
        If Pg > 1 Then
            If G_Pg = 1 Then
                Units.SelectedIndex -= 1
            Else
                Pg -= 1
                DrawG()
            End If
        End If
    End Sub
    Private Sub M_Next_Click(ByVal sender As Object, ByVal e As EventArgs) Handles M_Next.Click
        If G_Init = False Then Exit Sub
        ' Moving past the last accession in single mode falls through to the page test, which then
        ' fails because Pg equals UNb.
        If G_Pg = 1 And Units.SelectedIndex < Units.Items.Count - 1 Then
            Units.SelectedIndex += 1
        Else
            ' Floating division lets a partial last page be reached. For UNb = 10 and G_Pg = 4,
            ' pages 1 and 2 pass (< 2.5) and page 3 is the last.
            If Pg < UNb / G_Pg Then
                Pg += 1
                DrawG()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only meaningful in single mode. Act_Acc and Pg follow the list position, and no drawing
    ''' happens while loading.
    ''' </summary>
    Private Sub Units_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Units.SelectedIndexChanged
        If G_Pg > 1 Then Exit Sub
        Act_Acc = Units.SelectedIndex + 1
        Pg = Act_Acc
        If G_Init = False Then Exit Sub
        DrawG()
    End Sub

    Private Sub RAZ_Options(ByVal Prof As Short)
    End Sub

    ''' <summary>
    ''' Parses the results file into the header parameters, the class X values and Ch. It sets
    ''' Retour to 0 only after the whole file has been read. Any error after the file is opened
    ''' jumps to L0 with Retour still 1, and the user is told the format is wrong.
    ''' </summary>
    Private Sub Read_Depth_Distr(ByRef Retour As Integer)
        Dim C_Cl As Integer
        Dim LigneEntete As String
        Dim ParamGr As Boolean = True, Tablo As String()
        Dim Vn As Integer, Jn As Integer, ligne As String, VCar As String

        G_Init = False
        FichId.Enabled = False
        ListVar.Enabled = False

        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)
        Retour = 1
        On Error GoTo 0
        On Error GoTo L0

        LigneEntete = LineInput(1)
        A_Param = LigneEntete
        ' The first line must start with "##". Every header line up to the column titles is kept
        ' in A_Param for Info_Stats.
        If Strings.Left(LigneEntete, 2) <> "##" Then GoTo L0
        While EOF(1) = False
            LigneEntete = LineInput(1)
            ' The class-number line must be followed directly by the Mn, Stp and Mx lines, each
            ' value in its third tab field. A decimal comma is turned into a point because Val
            ' only reads points.
            If Strings.Left(LigneEntete, 16) = "##" & vbTab & "Class number:" Then
                A_Param &= vbCrLf & LigneEntete
                Tablo = Split(LigneEntete, vbTab)
                NbCl = CInt(Tablo(2))

                LigneEntete = LineInput(1)
                A_Param &= vbCrLf & LigneEntete
                Tablo = Split(LigneEntete, vbTab)
                Mn = Val(Replace(Tablo(2), ",", "."))

                LigneEntete = LineInput(1)
                A_Param &= vbCrLf & LigneEntete
                Tablo = Split(LigneEntete, vbTab)
                Stp = Val(Replace(Tablo(2), ",", "."))

                LigneEntete = LineInput(1)
                A_Param &= vbCrLf & LigneEntete
                Tablo = Split(LigneEntete, vbTab)
                Mx = Val(Replace(Tablo(2), ",", "."))
            Else
                If Strings.Left(LigneEntete, 6) = "# NChr" Then
                    Tablo = Split(LigneEntete, vbTab)
                    ' Columns 0 to NFix - 1 are fixed fields (0 to 7 for depth, 0 to 6 for ploidy) and each
                    ' further column is one class, so 20 depth columns give VNb = 12. VC(0) keeps the header
                    ' of the last fixed column.
                    VNb = UBound(Tablo) + 1 - NFix
                    ReDim VC(VNb)
                    ReDim VC_N(VNb)
                    For C_Cl = 0 To VNb
                        VC(C_Cl) = Tablo(C_Cl + NFix - 1)
                    Next C_Cl
                    ' Class X values start at Mn and rise by Stp. With Mn = 0 and Stp = 0.5,
                    ' classes 1 to 3 sit at 0, 0.5 and 1.
                    For C_Cl = 1 To VNb
                        VC_N(C_Cl) = (Mn + (C_Cl - 1) * Stp)
                    Next C_Cl
                    Exit While
                Else
                    If ParamGr Then A_Param &= vbCrLf & LigneEntete
                End If
            End If
        End While

        NbChr = 0 : Cur_Chr = 0 : UNb = 0 : Mx_V = 0

        ' Data rows run until a line whose first field is "##". That line and everything after it
        ' are appended to A_Param.
        While EOF(1) = False
            LigneEntete = LineInput(1)
            Tablo = Split(LigneEntete, vbTab)
            If Tablo(0) = "##" Then Exit While
            NChr = Tablo(0)
            ' A new chromosome number starts a new block. The number is used directly as an index
            ' into Ch, which only grows to NbChr, so blocks are expected to be numbered 1, 2, 3 in
            ' order.
            If NChr <> Cur_Chr Then
                NbChr += 1
                Cur_Chr = NChr
                NbW = 0
                ReDim Preserve Ch(NbChr)
                Ch(NChr).N = Tablo(1)

                ' From the second chromosome on, UNb is already known, so all accession slots are
                ' sized up front. Vn then counts rows, so each block must list the accessions in
                ' the same order as the first block.
                ReDim Ch(NChr).D(UNb)
                For Jn = 1 To UNb
                    ReDim Ch(NChr).D(Jn).V(VNb)
                Next
                Vn = 0

            End If
            Vn += 1
            ' Only the first chromosome block defines the accessions. Each of its rows adds one
            ' slot to D, UName and NIind_Name and raises UNb.
            If NbChr = 1 Then    'si 1er chr
                ReDim Preserve Ch(NChr).D(Vn)
                ReDim Preserve UName(Vn)
                ReDim Preserve NIind_Name(Vn)
                UNb += 1
                For Jn = 1 To UNb
                    ReDim Ch(NChr).D(Vn).V(VNb)
                Next
            End If
            With Ch(NChr).D(Vn)
                .N = Tablo(3)
                UName(Vn) = .N
                NIind_Name(Vn) = UName(Vn)
                .MD = Tablo(4)
                .ED = Tablo(5)
                .NB = Tablo(6)
                ' Depth rows carry Sum in column 7. Ploidy rows (NFix = 7) do not, and their
                ' classes start one column earlier.
                If NFix = 8 Then .Sum = Tablo(7)
                For Jn = 1 To VNb
                    .V(Jn) = Tablo(Jn + NFix - 1)
                    If .V(Jn) > Mx_V Then Mx_V = .V(Jn)
                Next
            End With

        End While
        A_Param &= vbCrLf & LigneEntete
        While EOF(1) = False
            LigneEntete = LineInput(1)
            A_Param &= vbCrLf & LigneEntete
        End While

        Retour = 0
        Mx_Val.Text = Mx_V
L0:
        On Error GoTo 0

        FileClose(1)

        If Retour = 0 Then
            ' Names are padded to two digits so that plain text order matches numeric order:
            ' "chr3" becomes "chr03", and "chrUn_random" becomes "chr00".
            For C_Cl = 1 To UBound(Ch)
                If UCase(Ch(C_Cl).N) = "CHRUN_RANDOM" Then
                    Ch(C_Cl).N = Strings.Left(Ch(C_Cl).N, 3) & "00"
                ElseIf UCase(Strings.Left(Ch(C_Cl).N, 3)) = "CHR" Then
                    Ch(C_Cl).N = Strings.Left(Ch(C_Cl).N, 3) & Format(CInt(Mid(Ch(C_Cl).N, 4)), "00")
                ElseIf UCase(Strings.Left(Ch(C_Cl).N, 4)) = "MITO" Then
                    Ch(C_Cl).N = Strings.Left(Ch(C_Cl).N, 4) & Format(CInt(Mid(Ch(C_Cl).N, 5)), "00")
                End If
            Next C_Cl

            ' Repeated minimum search: each pass picks the smallest name above the one placed
            ' last. For Ch names chr02, chr01 and chrX, OChr becomes 2, 1, 3.
            ReDim OChr(NbChr)

            ' The first pass is bounded by Ch(1).N, and OChr(1) = 1 stands if no name sorts below
            ' it. Later passes use the "zzz..." bound.
            VCar = Ch(1).N
            ligne = ""
            Vn = 1
            OChr(1) = 1

            Do
                For C_Cl = 1 To NbChr
                    If Ch(C_Cl).N > ligne And Ch(C_Cl).N < VCar Then VCar = Ch(C_Cl).N : OChr(Vn) = C_Cl
                Next
                ligne = Ch(OChr(Vn)).N
                VCar = "zzzzzzzzzzzzzzz"
                Vn += 1
            Loop While Vn <= NbChr

            With Units
                .Items.Clear()
                For Vn = 1 To UNb
                    Units.Items.Add(UName(Vn))
                Next Vn
                ' Same ordering as OChr, applied to the accession names to give the positions used
                ' by DrawG and paging.
                ReDim OUn(.Items.Count)

                VCar = UName(1)
                ligne = ""
                Vn = 1
                OUn(1) = 1

                Do
                    For C_Cl = 1 To .Items.Count
                        If UName(C_Cl) > ligne And UName(C_Cl) < VCar Then VCar = UName(C_Cl) : OUn(Vn) = C_Cl
                    Next
                    ligne = UName(OUn(Vn))
                    VCar = "zzzzzzzzzzzzzzz"
                    Vn += 1
                Loop While Vn <= .Items.Count

                ' G_Init is still False here, so these two selection changes (which set Act_Acc,
                ' Pg and G_Pg = 1) draw nothing. The DrawG call below draws once and turns the
                ' handlers on.
                .SelectedIndex = 0

            End With
            Pg = 1
            ACC_Page.SelectedIndex = 0
            G_1 = 1
            G_2 = 1
            G_Init = False
            DrawG()
        Else
            Title = "File error !"
            Msg = "Selected file is not at the right format" & vbCrLf
            Msg &= "Please select another file..." & vbCrLf
            DgDef = MsgBoxStyle.Critical

            Response = MsgBox(Msg, DgDef, Title)
        End If 'Retour=0
        FichId.Enabled = True
    End Sub

    ''' <summary>
    ''' A left button puts an enhanced metafile of the chart on the clipboard. Any other button puts
    ''' a bitmap there.
    ''' </summary>
    Private Sub Copier_Graph_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Copier_Graph.MouseDown
        Clipboard.Clear()
        If e.Button = Windows.Forms.MouseButtons.Left Then

            Dim stream As New MemoryStream()

            Try
                Chart1.SaveImage(stream, ChartImageFormat.EmfDual)
                ' Reset position in stream
                stream.Seek(0, SeekOrigin.Begin)

                ' The metafile is read from the stream's current position, which is why the stream
                ' is rewound first.
                Dim metafile As New System.Drawing.Imaging.Metafile(stream)
                ClipboardMetafileHelper.PutEnhMetafileOnClipboard(Me.Handle, metafile)
            Finally
                ' Close memory stream
                stream.Close()
            End Try
        Else
            Dim stream As New MemoryStream()
            Dim B_Image As Bitmap

            Chart1.SaveImage(stream, System.Drawing.Imaging.ImageFormat.Bmp)
            B_Image = New System.Drawing.Bitmap(stream)
            Clipboard.SetDataObject(B_Image)

        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a .don identifiers file. The default name is the current file name up to
    ''' and including its first dot followed by "don", e.g. "run.txt" gives "run.don".
    ''' </summary>
    Private Sub FichId_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FichId.Click
        Dim FT1 As String = ""

        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Identifiers (.don)|*.don"
        Fich_Opt.InitDir = Repert2
        Fich_Opt.FileName = Strings.Left(NomFich, InStr(NomFich, ".", Microsoft.VisualBasic.CompareMethod.Text)) & "don"
        Fich_Opt.RequireExt = "don"
        Fich_Opt.DialogTitle = "Choose identifiers file to use"

        Fich_Opt.CancelError = True

        Dim Retour As Integer

        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then
            Exit Sub
        Else
            Fich2 = Fich_Opt.FileName
            NOMFICHIER(Fich2, Repert2, Fich2, FT1)

            IFI.Chemin = Repert2
            IFI.Nom = Fich2
        End If

        Dim i As Integer


        ' Passes the accession count and the names read from the results file. Any nonzero Retour
        ' leaves ListVar and the labels unchanged.
        Lect_DonC_New(IFI, UNb, NIind_Name, Retour)
        If Retour <> 0 Then Exit Sub

        FichIdent.Text = Fich2
        ListVar.Visible = True : ListVar.Items.Clear()
        ' Each identifier column of IFI, from 0 to Nv, becomes a choice in ListVar. Column 0 is
        ' selected first.
        For i = 0 To IFI.Nv
            ListVar.Items.Add(Trim(IFI.Ident(i, 0)))
        Next
        ListVar.SelectedIndex = 0
        ListVar.Enabled = True
    End Sub

    ''' <summary>
    ''' Init makes the file chooser open automatically on the first activation only.
    ''' </summary>
    Private Sub Graph_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        If Init Then
            Init = False
            Input_File_Click(Input_File, New EventArgs)
        End If
    End Sub

    Private Sub Graph_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The form font is scaled by FTP and set to bold.
        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, System.Drawing.FontStyle.Bold)

        Init = True
        With ACC_Page
            .Items.Clear()
            Dim i As Integer
            For i = 1 To 12 Step 1
                .Items.Add(i)
            Next
        End With

        ' Offers 5 to 100 in steps of 5. Index 19 is the 20th item, 100. The resulting DrawG call
        ' returns at once because Units has no selection yet.
        With Mx_Perc
            .Items.Clear()
            Dim i As Integer
            For i = 5 To 100 Step 5
                .Items.Add(i)
            Next
            .SelectedIndex = 19
        End With

    End Sub

    Private Sub Graph_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

    End Sub

    Private Sub Graph_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        Label2.Text = "Size=" & Chart1.Width & " x " & Chart1.Height
    End Sub

    Private Sub Graph_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''' <summary>
    ''' Shows the results file's location and all header and trailer lines collected in A_Param.
    ''' Disposing the default Info_Fichier instance makes ShowDialog open a fresh one.
    ''' </summary>
    Private Sub Info_Stats_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Info_Stats.Click
        Title = "Parameters analysis of current results file"

        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Msg &= A_Param & vbCrLf
        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()

    End Sub

    ''' <summary>
    ''' Asks for a results file and loads it. Only after a successful read are the controls enabled
    ''' and the identifiers folder defaulted to the results folder.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Input_File.Click
        Dim FT1 As String = ""
        Dim Retour As Integer

        FichDis.Text = "No selected file..."

        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = Filtre
        Fich_Opt.DialogTitle = "Choose the results file to view"
        Fich_Opt.FilterIndex = 1
        Chx_Fichier(Fich_Opt, Retour)
        If Retour <> 0 Then Exit Sub

        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, FT1)
        Read_Depth_Distr(Retour)
        If Retour <> 0 Then Exit Sub
        Repert2 = Repert1
        FichDis.Text = Fich1
        G_Type.Enabled = True
        FichId.Enabled = True
        ACC_Page.Enabled = True
        Units.Enabled = True

    End Sub

    ''' <summary>
    ''' Relabels the accessions from the chosen identifier column. Column 0 is used alone; any other
    ''' column is shown as "value-(column 0 value)". The list order, OUn and the chart are then
    ''' rebuilt.
    ''' </summary>
    Private Sub ListVar_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListVar.SelectedIndexChanged
        Dim i As Integer, Vn As Integer, C_N As Integer
        Index_Ident = ListVar.SelectedIndex
        If Index_Ident = -1 Then Exit Sub

        If Index_Ident = 0 Then
            For i = 1 To UNb
                UName(i) = IFI.Ident(Index_Ident, IFI.IdId(i))
            Next
        Else

            For i = 1 To UNb
                UName(i) = IFI.Ident(Index_Ident, IFI.IdId(i)) & "-(" & IFI.Ident(0, IFI.IdId(i)) & ")"
            Next
        End If
        With Units
            .Items.Clear()

            For i = 1 To UNb
                .Items.Add(UName(i))
            Next i

            ReDim OUn(.Items.Count)
            ' OUn(Vn) is the accession whose name matches list item Vn - 1, so the list position
            ' and OUn stay aligned however the list orders its items. The first matching name
            ' wins.
            For Vn = 1 To .Items.Count
                For C_N = 1 To UNb
                    If UName(C_N) = .Items(Vn - 1) Then OUn(Vn) = C_N : Exit For
                Next
            Next
            .SelectedIndex = 0
        End With
        DrawG()
    End Sub

    ''' <summary>
    ''' Saves charts as EMF files in a folder named after the results file with "-Abs" or "-Percent"
    ''' appended. A right click saves every accession or page, and any other button saves the
    ''' current view.
    ''' </summary>
    Private Sub Record_Graphs_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Record_Graphs.MouseDown
        TELLAVEL_Main.Cursor = Cursors.WaitCursor

        On Error GoTo 0
        Dim FichS As String, RepertS As String

        Dim Np As Integer
        Dim C_Pg As Integer, C_Ac As Integer
        If V_Abs.Checked = True Then RepertS = Repert1 & Strings.Left(Fich1, InStr(Fich1, ".txt", Microsoft.VisualBasic.CompareMethod.Text) - 1) & "-Abs" Else RepertS = Repert1 & Strings.Left(Fich1, InStr(Fich1, ".txt", Microsoft.VisualBasic.CompareMethod.Text) - 1) & "-Percent"
        System.IO.Directory.CreateDirectory(RepertS)
        RepertS &= "\Distr_Depth_"

        If e.Button = Windows.Forms.MouseButtons.Right Then

            C_Pg = Pg
            C_Ac = Act_Acc
            If G_Pg = 1 Then
                For Act_Acc = 1 To UNb
                    FichS = RepertS & UName(OUn(Act_Acc)) & ".emf"
                    If File.Exists(FichS) Then File.Delete(FichS)
                    DrawG()
                    Chart1.SaveImage(FichS, System.Drawing.Imaging.ImageFormat.Emf)
                Next

            Else
                ' One file per page: Ceiling(10 / 4) gives 3 files for 10 accessions at 4 per
                ' page. Each file name joins the first and last accession names on that page.
                For Np = 1 To CInt(Math.Ceiling(UNb / G_Pg))
                    Pg = Np
                    G_1 = ((Pg - 1) * G_Pg) + 1
                    If G_1 + G_Pg > UNb Then G_2 = UNb Else G_2 = G_1 + G_Pg - 1
                    FichS = RepertS & UName(OUn(G_1)) & "-" & UName(OUn(G_2)) & ".emf"

                    If File.Exists(FichS) Then File.Delete(FichS)
                    DrawG()
                    Chart1.SaveImage(FichS, System.Drawing.Imaging.ImageFormat.Emf)
                Next
            End If
            ' Puts back the page and accession shown before the batch and redraws them.
            Act_Acc = C_Ac
            Pg = C_Pg
            DrawG()


        Else

            If G_Pg = 1 Then
                FichS = RepertS & UName(OUn(Act_Acc)) & ".emf"
            Else
                FichS = RepertS & UName(OUn(G_1)) & "-" & UName(OUn(G_2)) & ".emf"
            End If

            If File.Exists(RepertS) Then File.Delete(RepertS)
            Chart1.SaveImage(FichS, System.Drawing.Imaging.ImageFormat.Emf)

        End If

        TELLAVEL_Main.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Switches which maximum control is editable, then redraws. DrawG reads V_Abs and V_Percent to
    ''' choose counts or percentages.
    ''' </summary>
    Private Sub V_Abs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles V_Abs.CheckedChanged
        If G_Init = False Then Exit Sub

        If V_Abs.Checked = True Then
            Mx_Val.Enabled = True
            Mx_Perc.Enabled = False

        Else

            Mx_Val.Enabled = False
            Mx_Perc.Enabled = True

        End If
        DrawG()
    End Sub

    Private Sub Mx_Val_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Mx_Val.Enter

        Mx_Val.SelectionStart = 0
        Mx_Val.SelectionLength = Mx_Val.MaxLength

    End Sub

    ''' <summary>
    ''' Only digits, Backspace and Enter go through. The Keys values used here equal those
    ''' characters' codes. Any other key is swallowed and triggers validation, which clamps the
    ''' value and redraws.
    ''' </summary>
    Private Sub Mx_Val_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Mx_Val.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Back And KeyAscii <> System.Windows.Forms.Keys.Enter Then
            KeyAscii = 0
        End If

        If KeyAscii <> 0 Then Mx_Val.Focus()

        eventArgs.KeyChar = Strings.Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
        If KeyAscii = 0 Then Mx_Val_Validating(Me, New System.ComponentModel.CancelEventArgs)

    End Sub

    ''' <summary>
    ''' Keeps the count axis maximum between 1 and Mx_V. With Mx_V = 350, 500 becomes 350 and 0
    ''' becomes 1.
    ''' </summary>
    Private Sub Mx_Val_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Mx_Val.Validating

        If Val(Mx_Val.Text) < 1 Then Mx_Val.Text = 1
        If Val(Mx_Val.Text) > Mx_V Then Mx_Val.Text = Mx_V
        DrawG()

    End Sub

    Private Sub Mx_Perc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Mx_Perc.SelectedIndexChanged

        DrawG()

    End Sub
End Class
