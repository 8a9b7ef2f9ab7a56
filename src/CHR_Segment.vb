' Reads a tab-separated allele-group results file, turns its rows into per-chromosome site data,
' and plots, for one chosen unit and chromosome, the value of each allele group along the
' chromosome. The user can also colour four rows of segments between boundary positions and save
' or load them as text files. Input_File_Click calls Read_SpAll, which fills RCh or Ch, Chr_Lim,
' Fc and the sort orders, calls Group_Data to pool raw sites into windows, and then selects a unit
' and a chromosome so that DrawG and Picture1_Paint can draw. Ch, ISeg, Chr_Lim and Fc are shared
' by nearly every method, and the flags Init, G_Init and Mod_Id keep handlers from running before
' that data exists or while lists are being rebuilt. Option Compare Text makes every string
' comparison below case-insensitive, which includes the header checks and the name sorting.
Option Compare Text

Partial Friend Class CHR_Segment
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Values of one unit at one site or window. In count-format files Nb holds one count per
	''' allele group (0 to UNbAl) and Ef their total, and N is 1 for each row with data; when sites
	''' are pooled these are summed, and Group_Data then sets V(L) = Nb(L) / Ef and SV to the sum of
	''' V. In concatenated files only V(0), a ratio, and N, the allele group whose series gets the
	''' point, are filled.
	''' </summary>
	Structure Va
		Dim N As UShort '---------------------> 0-2 haplo-types
		Dim Nb() As UShort '------------------> Number of Allels for the haplo-types
		Dim V() As Single '-------------------> Si reconstruction: fréq of Allels for the haplo-types - SNP: 0 if All1, 1 if All2 or Heterz
		Dim SV As Single '--------------------> Sum of Allel's values for SNP's reconstruction
		''' <summary>
		''' Nombre d'individu pour la position
		''' </summary>
		''' <remarks>Pour la reconstruction, c'est Ef1 et pour SNP, chacun des Allels</remarks>
		Dim Ef As UShort '--------------------> EFf per Allel = N Ind -0 if All1, 1 if All2 or Heterz
        Dim NbC(,) As Byte  '---------------> Number of Allels for the haplo-types prr combinaison
		Dim EfC() As Byte '-------------------> EFF for combinaisons
	End Structure
	
	''' <summary>
	''' One raw site, one concatenated site, or one window of pooled sites. For a raw site PD and PF
	''' hold the same position. ND and NF are the first and last site numbers a window covers when
	''' windows are counted in sites. NP counts the merged sites, and DrawG skips any entry whose NP
	''' is 0. V is indexed by unit from 1 to UNb.
	''' </summary>
	Structure ChrW
		Dim PD As Long '----------------------> Position of the SNP 'D' '  Distance to next SNP if not first
		Dim PF As Long '----------------------> Position of the SNP 'F'
		Dim NP As UShort '--------------------> Number of SNP's
		Dim ND As UShort '--------------------> Ind Number of first SNP in CHR (for "SNP")
		Dim NF As UShort '--------------------> Ind Number of last SNPs in CHR (for "SNP")
		
		Dim V() As Va '-----------------------> Values of haplo-types
	End Structure
	
	''' <summary>
	''' One chromosome; every loop over W starts at index 1, so W(0) keeps default values.
	''' </summary>
	Structure Chr
		Dim N As String '---------------------> Name of the chromosome
		Dim W() As ChrW '---------------------> Values for chromosome
	End Structure

    ''' <summary>
    ''' True until an input file has been read successfully. While it is set, the form's activation
    ''' prompts for a file, the window-option handlers return at once and the Limits form is left
    ''' alone, since it is only created at the end of a successful read.
    ''' </summary>
    Private Init As Boolean = True
    Private Di As Boolean
    ''' <summary>
    ''' Status code passed to FSeg_Save when the user saves before switching unit; 0 means the write
    ''' succeeded.
    ''' </summary>
    Private Retour As Integer
    ''' <summary>
    ''' Folder and name of the results file; Repert2 is where the identifiers dialog opens, set to
    ''' Repert1 after each successful load.
    ''' </summary>
    Private Repert1 As String
    Private Repert2 As String
    Private Fich1 As String
    Private Fich2 As String
    ''' <summary>
    ''' Unit column names as read from the #CHROM header, handed to Lect_DonC_New when an
    ''' identifiers file is loaded.
    ''' </summary>
    Private NIind_Name() As String
    ''' <summary>
    ''' Raw per-row data of count-format files, kept so that Group_Data can rebuild Ch whenever the
    ''' window size, mode or step changes.
    ''' </summary>
    Private RCh() As Chr
    ''' <summary>
    ''' Total of sites over all chromosomes, shown in Label7.
    ''' </summary>
    Private NB_Site As Long
    ''' <summary>
    ''' Data actually plotted: for concatenated files the rows themselves, otherwise the windows
    ''' that Group_Data builds from RCh.
    ''' </summary>
    Private Ch() As Chr
    ''' <summary>
    ''' NChr is the chromosome being filled or drawn; NbChr is their count. Every array sized with
    ''' NbChr is used from index 1.
    ''' </summary>
    Private NChr As Integer
    Private NbChr As Integer
    ''' <summary>
    ''' Position in Units plus one; DrawG maps it through OUn while drawing and then restores it.
    ''' </summary>
    Public Act_Acc As Integer
    ''' <summary>
    ''' Chromosome index into Ch, RCh, Chr_Lim and ISeg.LV, obtained from the Chroms position
    ''' through OChr. VNChr keeps the raw Chroms position plus one.
    ''' </summary>
    Public Act_Chr As Integer
    Public VNChr As Integer
    ''' <summary>
    ''' Largest position read, in raw units; both the chart's X axis and the segment picture span 0
    ''' to MaxPos / Fc.
    ''' </summary>
    Private MaxPos As Long
    ''' <summary>
    ''' Power of ten that divides every position before display. Read_SpAll picks the smallest one
    ''' that brings MaxPos down to 100 or less.
    ''' </summary>
    Private Fc As Long
    ''' <summary>
    ''' UName holds the unit names shown in Units, from index 1. UNameAl holds the allele group
    ''' names, where index 0 is the group relabelled "N.D." after loading.
    ''' </summary>
    Public UName() As String
    Public UNameAl() As String
    ''' <summary>
    ''' Colour code per allele group, turned into a colour by Couleurs and written to segmentation
    ''' files so they can be checked on reading.
    ''' </summary>
    Private CAl() As Byte
    Public UNb As Integer
    Public UNbAl As Integer
    Private But As ToolStripMenuItem
    ''' <summary>
    ''' End of each chromosome in Fc units, taken from its last site and raised if a segmentation
    ''' file stores a larger limit; it is always the last segment boundary of that chromosome.
    ''' </summary>
    Private Chr_Lim() As Single
    Private W_Type As String
    ''' <summary>
    ''' Window length in positions (size times 1000 in kB mode) or in sites. W_S is the distance
    ''' between consecutive window starts.
    ''' </summary>
    Private W_Len As Long
    Private W_S As Long
    ''' <summary>
    ''' Largest N over all windows of all chromosomes, used as the maximum of the right axis.
    ''' </summary>
    Private Mx_DN As Integer
    ''' <summary>
    ''' Every header line starting with "##", joined with new lines, shown by Info_Stats.
    ''' </summary>
    Private A_Param As String
    ''' <summary>
    ''' False until DrawG has run after a load. Painting and chromosome changes wait for it, because
    ''' both read the chart area that DrawG creates.
    ''' </summary>
    Private G_Init As Boolean
    ''' <summary>
    ''' Map list positions, counted from 1, to array indexes: OChr for Chroms and OUn for Units.
    ''' </summary>
    Private OChr() As Short
    Private OUn() As Short
    ''' <summary>
    ''' Identifier table filled by Lect_DonC_New; row 0 gives the base names used as suffixes for
    ''' the other rows.
    ''' </summary>
    Private IFI As New Ifiant
    Private Index_Ident As Short
    ''' <summary>
    ''' NbD(chromosome, unit) is the sum of N over all sites of that chromosome, shown in the chart
    ''' title against the number of sites.
    ''' </summary>
    Private NbD(,) As Long
    Private F_Zoom As Byte
    ''' <summary>
    ''' True when cells hold concatenated values such as "3-21". Then no windowing is done and the
    ''' window options are locked.
    ''' </summary>
    Private FConcat As Boolean
    ''' <summary>
    ''' Folders and names of the last limits file and segmentation file; FSeg_Save writes back to
    ''' R_Seg and F_Seg.
    ''' </summary>
    Private R_Lim As String
    Private F_Lim As String
    Private R_Seg As String
    Private F_Seg As String
    Private Tail_Pol As Short
    ''' <summary>
    ''' A clone, so that the picture's label font can be derived from it without touching the shared
    ''' default font.
    ''' </summary>
    Private Police_Active As Font = CType(Control.DefaultFont.Clone(), Font)
    ''' <summary>
    ''' One brush per allele group (0 to UNbAl), used for legend squares and painted boxes.
    ''' </summary>
    Private Brush() As SolidBrush
    ''' <summary>
    ''' Values indexed by VNChr and multiplied by Ech to place the yellow markers in Picture1_Paint.
    ''' </summary>
    Private CM() As Single
    ''' <summary>
    ''' Allele group picked in the picture's legend. It is -1 until one is picked, and boxes cannot
    ''' be painted before that.
    ''' </summary>
    Private Sel_GR As Integer
    ''' <summary>
    ''' P_Leg(group, 0 or 1) is the top-left corner of each 20 by 15 legend square. P_Pt(row,
    ''' segment, 0 to 3) is the left, right, top and bottom of each box. Both are rebuilt on every
    ''' paint and read by Picture1_MouseClick.
    ''' </summary>
    Private P_Leg(,) As Integer
    Private P_Pt(,,) As Integer
    ''' <summary>
    ''' Set when a box is painted or cleared, and reset after a save or a reset. While it is set, a
    ''' change of unit first asks whether to save.
    ''' </summary>
    Public Val_Changed As Boolean
    ''' <summary>
    ''' Set while ListVar rebuilds the Units list, so that the selection events this raises skip the
    ''' segmentation reset.
    ''' </summary>
    Private Mod_Id As Boolean
    ''' <summary>
    ''' Companion options window, recreated for each loaded file and shown or hidden together with
    ''' this form.
    ''' </summary>
    Private Limits As CHR_Segment_Opt
    ''' <summary>
    ''' Ser_Vis(group) decides whether that group's points are added to the chart; item 0 of
    ''' Series_ListView maps to group 1.
    ''' </summary>
    Private Ser_Vis() As Boolean
	
	''' <summary>
	''' Print CHR Segment Picture
	''' </summary>
	''' <remarks></remarks>
    Public Sub DrawCHR()
        ' Refresh invalidates Picture1 and repaints it at once, so Picture1_Paint redraws the
        ' boxes from the current ISeg data.
        Me.Picture1.Refresh()
    End Sub
    ''' <summary>
    ''' Print Graphics of values
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DrawG()


        ' Rebuilds the whole chart for the current unit and chromosome: one point series per
        ' allele group, an optional count series on the right axis, guide lines, red lines at
        ' segment boundaries and four titles. Everything is cleared first, so calling it again is
        ' how any option change gets shown. If either list has no selection, the chart is left as
        ' it is.
        If Units.SelectedIndex = -1 Then Exit Sub
        If Chroms.SelectedIndex = -1 Then Exit Sub

        On Error GoTo 0

        Dim Ofs As Single

        ' Slider value used as the marker size of every series.
        Dim CLD As Short = HS1.Value
        Dim CLD2 As Integer

        ' Act_Acc is saved and replaced by its OUn mapping while drawing, then restored at the
        ' end, so callers keep seeing the list position.
        Dim SAc As Short = Act_Acc


        Act_Acc = OUn(Act_Acc)


        ' Titles are cleared and then added in a fixed order, because later lines reach them by
        ' index: 0 is the unit, 1 the chromosome, 2 the position scale and 3 the window size.
        Chart1.Titles.Clear()
        Chart1.Titles.Add(UName(Act_Acc))
        Chart1.Titles.Item(0).IsDockedInsideChartArea = True
        Chart1.Titles.Item(0).DockingOffset = -3

        G_Init = True


        Dim NumS, NumSN As Integer, I, J As Integer

        Dim SNum_DN As String = ""


        Dim PPos, RPos As Single
        Dim SNumG(UNbAl) As String

        Dim PVR1, PVR2 As Single

        With Chart1

            .ChartAreas.Clear()

            NChr = Act_Chr


            ' The area is named after the chromosome, and every later setting looks it up by that
            ' name; it stays hidden until configured.
            .ChartAreas.Add(Ch(NChr).N)


            .ChartAreas.Item(Ch(NChr).N).Visible = False

            .ChartAreas.Item(Ch(NChr).N).InnerPlotPosition.X = 4
            .ChartAreas.Item(Ch(NChr).N).InnerPlotPosition.Y = 0
            .ChartAreas.Item(Ch(NChr).N).InnerPlotPosition.Width = 92
            .ChartAreas.Item(Ch(NChr).N).InnerPlotPosition.Height = 90

            .ChartAreas(Ch(NChr).N).AxisX.IsLabelAutoFit = True
            .ChartAreas(Ch(NChr).N).AxisY.IsLabelAutoFit = True
            .ChartAreas(Ch(NChr).N).AxisY2.IsLabelAutoFit = True
            .ChartAreas(Ch(NChr).N).AxisX.LabelAutoFitMaxFontSize = 10
            .ChartAreas(Ch(NChr).N).AxisX.LabelAutoFitMinFontSize = 5
            .ChartAreas(Ch(NChr).N).AxisY.LabelAutoFitMaxFontSize = 10
            .ChartAreas(Ch(NChr).N).AxisY.LabelAutoFitMinFontSize = 5
            .ChartAreas(Ch(NChr).N).AxisY2.LabelAutoFitMaxFontSize = 10
            .ChartAreas(Ch(NChr).N).AxisY2.LabelAutoFitMinFontSize = 5


            If FConcat Then

                ' Shows the unit's NbD against the chromosome's site count. Example: NbD 812 and
                ' 1,024 entries give "chr05 (812/1,024 Sites)". Concatenated data count Ch and raw
                ' data count RCh, because Ch then holds windows.
                .Titles.Add(Ch(NChr).N & " (" & FormatNumber(NbD(NChr, Act_Acc), 0, , , True) & "/" & FormatNumber(UBound(Ch(NChr).W), 0, , , True) & " Sites)")

            Else

                .Titles.Add(Ch(NChr).N & " (" & FormatNumber(NbD(NChr, Act_Acc), 0, , , True) & "/" & FormatNumber(UBound(RCh(NChr).W), 0, , , True) & " Sites)")

            End If


            .Titles.Item(0).DockedToChartArea = Ch(NChr).N
            .Titles.Item(0).Docking = DataVisualization.Charting.Docking.Top

            ' Vertical spacing used to keep points of different series apart when they share the
            ' same X.
            Ofs = 0.01

            ' Dec(group) is the multiple of Ofs added to that group's value. With 4 groups it
            ' gives -2, -1, 1, 2, so the points move by -0.02 to +0.02. With 3 groups it gives -1,
            ' 0, 1, because the middle slot keeps its default of 0.
            Dim Dec(UNbAl) As SByte

            If UNbAl Mod 2 = 0 Then

                For I = 1 To UNbAl / 2

                    Dec(I) = -UNbAl / 2 + (I - 1)

                Next

                For I = UNbAl / 2 + 1 To UNbAl

                    Dec(I) = I - UNbAl / 2

                Next

            Else

                For I = 1 To Int(UNbAl / 2)

                    Dec(I) = -Int(UNbAl / 2) + (I - 1)

                Next

                For I = Int(UNbAl / 2) + 2 To UNbAl

                    Dec(I) = I - Int(UNbAl / 2) - 1

                Next

            End If

            .ChartAreas.Item(Ch(Act_Chr).N).Visible = True

            .Titles.Item(1).DockingOffset = -8


            ' Final plot rectangle, in percent of the chart area. Picture1_Paint reads these
            ' values to line its boxes up with the chart's X axis.
            .ChartAreas.Item(Ch(Act_Chr).N).InnerPlotPosition.X = 5
            .ChartAreas.Item(Ch(Act_Chr).N).InnerPlotPosition.Y = 0
            .ChartAreas.Item(Ch(Act_Chr).N).InnerPlotPosition.Width = 92
            .ChartAreas.Item(Ch(Act_Chr).N).InnerPlotPosition.Height = 95

            If Not G_Init Then .ChartAreas(0).Name = Ch(Act_Chr).N


            .Series.Clear()


            NChr = Act_Chr


            ' Series names join the group name and the chromosome index, for example "A-3", so
            ' that each name is unique in the chart.
            For NumS = 1 To UNbAl

                SNumG(NumS) = UNameAl(NumS) & "-" & NChr

            Next


            For NumS = 1 To UNbAl

                With Chart1

                    .Series.Add(SNumG(NumS))


                    .Series.Item(SNumG(NumS)).ChartArea = Ch(NChr).N
                    .Series.Item(SNumG(NumS)).ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
                    .Series.Item(SNumG(NumS)).MarkerStyle = DataVisualization.Charting.MarkerStyle.Star4
                    ' The colour comes from the group's colour code, so chart points match the
                    ' legend squares and the painted boxes.
                    .Series.Item(SNumG(NumS)).MarkerColor = Couleurs(CAl(NumS))
                    .Series.Item(SNumG(NumS)).MarkerSize = CLD
                    .Series.Item(SNumG(NumS)).Color = Couleurs(CAl(NumS))
                    .Series.Item(SNumG(NumS)).XValueType = DataVisualization.Charting.ChartValueType.Int64
                    .Series.Item(SNumG(NumS)).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series.Item(SNumG(NumS)).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series.Item(SNumG(NumS)).IsVisibleInLegend = False

                End With

            Next


            ' Count series, drawn against the secondary axis, whose scale runs from 0 to Mx_DN.
            If DN.Checked Then


                SNum_DN = "NB-" & NChr

                .Series.Add(SNum_DN)


                .Series.Item(SNum_DN).ChartArea = Ch(NChr).N
                .Series.Item(SNum_DN).ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
                .Series.Item(SNum_DN).MarkerStyle = DataVisualization.Charting.MarkerStyle.Cross

                .Series.Item(SNum_DN).MarkerSize = CLD
                .Series.Item(SNum_DN).XValueType = DataVisualization.Charting.ChartValueType.Int64
                .Series.Item(SNum_DN).YValueType = DataVisualization.Charting.ChartValueType.Single


                .Series.Item(SNum_DN).Color = Color.Black
                .Series.Item(SNum_DN).YAxisType = DataVisualization.Charting.AxisType.Secondary
                .Series.Item(SNum_DN).IsVisibleInLegend = False
                .Series.Item(SNum_DN).LegendText = "NB (R.Axis)"
                .Series.Item(SNum_DN).IsVisibleInLegend = True

            End If


            ' Each entry of the chromosome becomes at most one point per series; entries whose NP
            ' is 0, including the spare last slot of single-site grouping, are skipped.
            For J = 1 To UBound(Ch(NChr).W)


                If Ch(NChr).W(J).NP > 0 Then


                    If FConcat Then

                        ' Concatenated data plot each site at its own position, and V(0) goes to
                        ' the series of the group stored in N.
                        RPos = Ch(NChr).W(J).PD / Fc

                        NumS = Ch(NChr).W(J).V(Act_Acc).N

                        PVR1 = Ch(NChr).W(J).V(Act_Acc).V(0)

                        ' A ratio of 0 is not plotted. Other ratios are shifted by the group's Dec
                        ' offset, for example 0.5 for group 1 of 4 becomes 0.48.
                        If PVR1 > 0 Then

                            PVR1 = PVR1 + Ofs * Dec(NumS)

                            If Ser_Vis(NumS) Then .Series.Item(SNumG(NumS)).Points.AddXY(RPos, PVR1)

                        End If

                    Else

                        ' Windowed data plot at the window's midpoint. Example: PD 1, PF 50,000
                        ' and Fc 1,000,000 give X = 0.025. Only groups 1 and 2 are drawn in this
                        ' mode.
                        RPos = (Ch(NChr).W(J).PD + Ch(NChr).W(J).PF) / (Fc * 2)

                        PVR1 = Ch(NChr).W(J).V(Act_Acc).V(1)
                        PVR2 = Ch(NChr).W(J).V(Act_Acc).V(2)

                        ' Values closer than 0.02 are pushed 1 % apart so both stay visible.
                        ' Example: 0.50 and 0.51 become 0.495 and 0.5151.
                        If Math.Abs(PVR1 - PVR2) < 0.02 Then

                            PVR1 = PVR1 * (1 - Ofs)
                            PVR2 = PVR2 * (1 + Ofs)

                        End If

                        If Ser_Vis(1) Then .Series.Item(SNumG(1)).Points.AddXY(RPos, PVR1)
                        If Ser_Vis(2) Then .Series.Item(SNumG(2)).Points.AddXY(RPos, PVR2)

                    End If

                    ' N of the window, the number of pooled rows that had data for this unit.
                    If DN.Checked Then

                        PVR1 = CSng(Ch(NChr).W(J).V(Act_Acc).N)
                        .Series.Item(SNum_DN).Points.AddXY(RPos, PVR1)

                    End If

                End If

            Next J

            ' The X axis spans the whole longest chromosome, so all chromosomes share one scale
            ' and line up with the segment picture.
            .ChartAreas.Item(Ch(NChr).N).AxisX.Minimum = 0
            .ChartAreas.Item(Ch(NChr).N).AxisX.Maximum = CDbl(MaxPos) / CDbl(Fc)
            .ChartAreas.Item(Ch(NChr).N).AxisX.RoundAxisValues()

            .ChartAreas.Item(Ch(NChr).N).AxisX.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount


            .ChartAreas.Item(Ch(NChr).N).AxisX.MajorGrid.Enabled = False
            .ChartAreas.Item(Ch(NChr).N).AxisX.LabelStyle.Enabled = True
            .ChartAreas.Item(Ch(NChr).N).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid

            .ChartAreas.Item(Ch(NChr).N).AxisX.MinorTickMark.Enabled = True
            .ChartAreas.Item(Ch(NChr).N).AxisX.MinorTickMark.Size = 0.3

            .ChartAreas.Item(Ch(NChr).N).AxisX.LabelStyle.Angle = 0

            .ChartAreas.Item(Ch(NChr).N).AxisY.MajorGrid.Enabled = False

            ' The Y axis is fixed at 0 to 1.1 because values are fractions of Ef; 1.1 leaves room
            ' above 1.
            .ChartAreas.Item(Ch(NChr).N).AxisY.Minimum = 0
            .ChartAreas.Item(Ch(NChr).N).AxisY.Maximum = 1.1
            .ChartAreas.Item(Ch(NChr).N).AxisY.Interval = 0.5

            .ChartAreas.Item(Ch(NChr).N).AxisY.LabelStyle.Angle = 0

            .ChartAreas.Item(Ch(NChr).N).AxisY.MajorTickMark.TickMarkStyle = DataVisualization.Charting.TickMarkStyle.None


            ' Thin horizontal guide lines at 0.5, 0.33, 0.66, 0.75 and 1. Interval 0 draws each
            ' line once, and StripWidth 0.002 keeps it to a hairline.
            Dim strip As New DataVisualization.Charting.StripLine

            With strip

                .Interval = 0
                .IntervalOffset = 0.5
                .StripWidth = 0.002
                .BorderWidth = 0
                .BackHatchStyle = DataVisualization.Charting.ChartHatchStyle.Cross
                .BackSecondaryColor = Color.White
                .BackColor = Color.LightGray

            End With
            .ChartAreas.Item(Ch(NChr).N).AxisY.StripLines.Add(strip)

            Dim strip2 As New DataVisualization.Charting.StripLine

            With strip2

                .Interval = 0
                .IntervalOffset = 0.33
                .StripWidth = 0.002
                .BorderWidth = 0
                .BackColor = Color.LightGray

            End With

            .ChartAreas.Item(Ch(NChr).N).AxisY.StripLines.Add(strip2)

            Dim strip3 As New DataVisualization.Charting.StripLine

            With strip3

                .Interval = 0
                .IntervalOffset = 0.66
                .StripWidth = 0.002
                .BorderWidth = 0
                .BackColor = Color.LightGray

            End With

            .ChartAreas.Item(Ch(NChr).N).AxisY.StripLines.Add(strip3)

            Dim strip4 As New DataVisualization.Charting.StripLine

            With strip4

                .Interval = 0
                .IntervalOffset = 0.75
                .StripWidth = 0.002
                .BorderWidth = 0
                .BackColor = Color.LightGray

            End With

            .ChartAreas.Item(Ch(NChr).N).AxisY.StripLines.Add(strip4)


            Dim strip5 As New DataVisualization.Charting.StripLine

            With strip5

                .Interval = 0
                .IntervalOffset = 1
                .StripWidth = 0.002
                .BorderWidth = 0
                .BackHatchStyle = DataVisualization.Charting.ChartHatchStyle.Cross
                .BackSecondaryColor = Color.White
                .BackColor = Color.LightGray

            End With

            .ChartAreas.Item(Ch(NChr).N).AxisY.StripLines.Add(strip5)


            ' One red vertical line per segment boundary of this chromosome, placed at ISeg
            ' positions that are already in Fc units. Boundary 0 is not drawn because the loop
            ' starts at 1.
            Dim Str_Seg(UBound(ISeg.LV(NChr).a)) As DataVisualization.Charting.StripLine


            For I = 1 To UBound(ISeg.LV(NChr).a)

                Str_Seg(I) = New DataVisualization.Charting.StripLine

                With Str_Seg(I)

                    .Interval = 0
                    .IntervalOffset = CDbl(ISeg.LV(NChr).a(I).Pos)
                    .StripWidth = 0.002
                    .BorderWidth = 0
                    .BackColor = Color.Red

                End With

                .ChartAreas.Item(Ch(NChr).N).AxisX.StripLines.Add(Str_Seg(I))

            Next


            ' The right axis is shown with labels at 0, Mx_DN / 2 and Mx_DN. Example: Mx_DN 37
            ' gives an interval of 18.
            If DN.Checked Then

                .ChartAreas.Item(Ch(NChr).N).AxisY2.Minimum = 0
                .ChartAreas.Item(Ch(NChr).N).AxisY2.Maximum = Mx_DN
                .ChartAreas.Item(Ch(NChr).N).AxisY2.Interval = Math.Round(Mx_DN / 2, 0)
                .ChartAreas.Item(Ch(NChr).N).AxisY2.MajorGrid.Enabled = False
                .ChartAreas.Item(Ch(NChr).N).AxisY2.LabelStyle.Angle = 0

            End If


            .Legends.Item(0).TextWrapThreshold = 0
            .Legends.Item(0).Alignment = StringAlignment.Center
            .Legends.Item(0).Docking = DataVisualization.Charting.Docking.Bottom
            .Legends.Item(0).LegendStyle = DataVisualization.Charting.LegendStyle.Row

            .Legends.Item(0).IsDockedInsideChartArea = False
            .Legends.Item(0).DockedToChartArea = Nothing
            .Legends.Item(0).AutoFitMinFontSize = 8
            .Legends.Item(0).Position.X = 2
            .Legends.Item(0).Position.Y = 98

            ' Scale title. Example: Fc 1,000,000 gives "Position * 1,000,000", so an X value of
            ' 43.27 stands for position 43,270,000.
            .Titles.Add("Position * " & FormatNumber(Fc, 0, , , True))
            .Titles.Item(2).IsDockedInsideChartArea = False
            .Titles.Item(2).Position.X = 2
            .Titles.Item(2).Position.Y = 99

            .Titles.Item(2).Alignment = ContentAlignment.MiddleLeft

            ' In kB mode W_Len holds positions, so it is divided by 1000 again for display.
            ' Example: 50,000 shows as "50 kB".
            If W_KB.Checked Then

                .Titles.Add("Window size = " & Format(W_Len / 1000, "N0") & " kB")

            Else

                .Titles.Add("Window size = " & Format(W_Len, "N0") & " SNP")

            End If
            .Titles.Item(3).IsDockedInsideChartArea = False
            .Titles.Item(3).Position.X = 0
            .Titles.Item(3).Position.Y = 0

            .Titles.Item(3).Alignment = ContentAlignment.TopLeft

        End With

        ' Restores the list position that was saved at the start.
        Act_Acc = SAc


    End Sub
	
	Private Sub Chart1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseClick

		' A click on a data point copies its X value, rounded to 2 decimals, into the Limits
		' form's Val_Lim box.
		Dim result As DataVisualization.Charting.HitTestResult = Me.Chart1.HitTest(e.X, e.Y)


		If result.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then


			Dim clickedPosition As System.Drawing.PointF = New PointF(CSng(Chart1.Series(result.Series.Name).Points(result.PointIndex).XValue), CSng(Chart1.Series(result.Series.Name).Points(result.PointIndex).YValues(0)))

            Me.Limits.Val_Lim.Text = Math.Round(clickedPosition.X, 2)


		End If
		
	End Sub


	''' <summary>
	''' Rebuilds Ch from RCh by pooling consecutive sites into windows, either by position span (kB)
	''' or by site count, with overlap given by the W_Step percentage. Each window sums the counts
	''' of its sites, and the frequencies V are then recomputed. A size of one site in site mode
	''' copies the sites one to one. Mx_DN is recomputed from every window.
	''' </summary>
	Private Sub Group_Data()

        Dim Spc As Integer
        Dim B1, B2 As Long
        Dim I, J, K, L As Integer

        Dim I_DI, I_FI As Integer
        Dim Ub_W As Integer

        On Error GoTo 0

        ' Any previous windows are dropped; every call starts from the raw RCh data.
        ReDim Ch(NbChr)

        ' CInt raises an error on non-numeric text, which the key filter on W_Size keeps out of
        ' typed input.
        W_Len = CInt(W_Size.Text)


        If W_KB.Checked Then W_Len = W_Len * 1000

        ' W_S = length times (100 - overlap %) / 100. Example: 50 kB at 50 % gives W_S = 25,000
        ' positions.
        W_S = W_Len * (100 - CInt(W_Step.Text)) / 100
        ' A step that rounds to 0 (1 site at 50 % overlap) advances by one site.
        If W_S < 1 Then W_S = 1

        ' Spc is the number of extra following windows each site is added to, roughly length /
        ' step - 1. Example: 50,000 / 25,000 = 2, 2.49 rounds to 2, so Spc = 1. With 0 % overlap
        ' the ratio is 1 and Spc is 0.
        Spc = Math.Round(Math.Round(W_Len / W_S + 0.49, 0) - 1, 0)

        Dim T As Long
        Dim K1 As Integer

        ' Mx_DN is the largest N of all chromosomes, the right-axis maximum of each.
        Mx_DN = 0
        ' A window of one site copies each raw site into its own entry with the same positions, so
        ' no window bounds are needed.
        If W_SNP.Checked = True And W_Len = 1 Then

            For I = 1 To NbChr

                Ch(I).N = RCh(I).N

                K1 = UBound(RCh(I).W)

                ' One slot larger than RCh; the spare last slot keeps NP 0 and is skipped when
                ' drawing.
                ReDim Ch(I).W(K1 + 1)

                For J = 1 To K1

                    With Ch(I).W(J)

                        ' The entries were just created with zeros, so these sums copy the raw
                        ' values.
                        .NP += RCh(I).W(J).NP
                        ReDim .V(UNb)
                        .PD = RCh(I).W(J).PD
                        .PF = RCh(I).W(J).PF
                        For K = 1 To UNb

                            With .V(K)

                                ReDim .Nb(UNbAl)
                                ReDim .V(UNbAl)
                                .Ef += RCh(I).W(J).V(K).Ef
                                .N += RCh(I).W(J).V(K).N


                                For L = 0 To UNbAl

                                    .Nb(L) += RCh(I).W(J).V(K).Nb(L)

                                Next

                            End With

                        Next

                    End With

                Next

                ' Frequencies per group: V(L) = Nb(L) / Ef, and all V are 0 when Ef is 0. Example:
                ' Nb (0, 3, 1) with Ef 4 gives V (0, 0.75, 0.25) and SV 1.
                With Ch(I)

                    For J = 1 To K1

                        With Ch(I).W(J)

                            For K = 1 To UNb

                                With .V(K)

                                    .SV = 0
                                    If .Ef = 0 Then
                                        For L = 0 To UNbAl

                                            .V(L) = 0
                                            .SV += .V(L)

                                        Next
                                    Else

                                        For L = 0 To UNbAl

                                            .V(L) = CSng(.Nb(L) / .Ef)
                                            .SV += .V(L)

                                        Next


                                    End If

                                    If .N > Mx_DN Then Mx_DN = .N

                                End With

                            Next

                        End With

                    Next

                End With


            Next

            ' Nothing below applies to single-site copies.
            Exit Sub


        End If


        For I = 1 To NbChr

            Ch(I).N = RCh(I).N

            K1 = UBound(RCh(I).W)

            T = RCh(I).W(K1 - 1).PF


            If W_KB.Checked Then

                ' Allocates at least one window per site, or more when the span needs them.
                ' Windows start every W_S. Example: T = 43,270,000 and W_S = 50,000 give 865.4 +
                ' 0.5, rounded up to 866 windows.
                If (T / W_S) > (K1) Then K1 = Math.Ceiling((T / W_S) + 0.5)

            Else

                ' In site mode the count follows the number of sites. Example: 1,000 sites with
                ' W_S 5 gives Ceiling(200.5) = 201 windows.
                K1 = Math.Ceiling((K1 / W_S) + 0.5)

            End If


            ' Spc spare windows at the end let the last sites also be added to the Spc windows
            ' after theirs without passing the array's end.
            K1 += Spc

            ReDim Ch(I).W(K1)

            B2 = 0
            B1 = 0
            For J = 1 To K1

                With Ch(I).W(J)

                    ReDim .V(UNb)
                    ' kB windows are laid out in advance: each spans W_Len positions from PD, and
                    ' the next starts at PD + W_S + 1. Example: W_Len 50,000 and W_S 25,000 give
                    ' starts 1, 25,002 and 50,003.
                    If W_KB.Checked Then
                        .PD = B2 + 1
                        .PF = .PD + W_Len - 1
                        B2 = .PD + W_S

                    Else

                        ' Site-count windows get site number ranges instead: each spans W_Len
                        ' sites and the next starts W_S sites later. Example: size 10 and W_S 5
                        ' give 1-10, 6-15 and 11-20.
                        .ND = B1 + 1
                        .NF = .ND + W_Len - 1
                        B1 = .ND + W_S - 1

                    End If

                    .NP = 0

                    For K = 1 To UNb

                        With .V(K)

                            ReDim .Nb(UNbAl)
                            ReDim .V(UNbAl)
                            .Ef = 0
                        End With

                    Next

                End With

            Next


            ' I_DI and I_FI only move forward, so the rows must come in increasing position order
            ' within a chromosome.
            I_DI = 1

            I_FI = 1

            Dim Di As Long = 0

            For J = 1 To UBound(RCh(I).W) 'Pos actuelle CHR

                B2 = RCh(I).W(J).PD

                ' Di is the number of the current site within the chromosome, compared with each
                ' window's NF.
                Di += 1

                If W_KB.Checked Then '------------------------------------------------------> Une Pos -> N Win diff

                    Ub_W = UBound(Ch(I).W)

                    ' Moves to the first window whose PF reaches this site's position, and stops
                    ' at the last window.
                    While (B2 > Ch(I).W(I_DI).PF And I_DI < Ub_W)

                        I_DI += 1

                    End While

                Else '---------------------------------------------------------------------> N Pos -> 1 Win

                    ' In site-count mode a window's bounds follow the sites it receives: PF moves
                    ' to each new site, and PD and PF are set when the window opens.
                    Ch(I).W(I_FI).PF = B2

                    ' When the site number passes the current window's NF, the next window opens
                    ' and takes this site as both its start and its end.
                    If Di > Ch(I).W(I_FI).NF Then

                        I_FI += 1

                        Ch(I).W(I_FI).PD = B2
                        Ch(I).W(I_FI).PF = B2

                    End If

                End If

                ' The site is added to its window and to the Spc windows that follow, so with
                ' overlap each window gathers the sites of several steps.
                For K = 0 To Spc

                    If W_KB.Checked Then

                        Dim z As Integer = I_DI + K
                        ' In kB mode, windows beyond the array are skipped instead of being
                        ' written.
                        If z > Ub_W Then Exit For
                        L = I_DI + K

                    Else

                        L = I_FI + K

                    End If


                    With Ch(I).W(L)

                        .NP += RCh(I).W(J).NP

                        For K1 = 1 To UNb

                            With .V(K1)

                                .Ef += RCh(I).W(J).V(K1).Ef
                                .N += RCh(I).W(J).V(K1).N

                                For L = 0 To UNbAl

                                    .Nb(L) += RCh(I).W(J).V(K1).Nb(L)

                                Next

                            End With

                        Next

                    End With

                Next 'k= 0 To spc

            Next J


            ' Windows after the last one reached received no site and are cut off.
            With Ch(I)

                If W_KB.Checked Then

                    ReDim Preserve .W(I_DI)

                Else

                    ReDim Preserve .W(I_FI)

                End If

            End With


            ' Same frequency step as for single sites: V(L) = Nb(L) / Ef, or 0 when the window has
            ' no counts.
            For J = 1 To UBound(Ch(I).W)

                With Ch(I).W(J)

                    For K = 1 To UNb

                        With .V(K)

                            .SV = 0
                            If .Ef = 0 Then
                                For L = 0 To UNbAl

                                    .V(L) = 0
                                    .SV += .V(L)

                                Next
                            Else

                                For L = 0 To UNbAl

                                    .V(L) = CSng(.Nb(L) / .Ef)
                                    .SV += .V(L)

                                Next


                            End If

                            ' Mx_DN is not reset between chromosomes, so it ends as the largest N
                            ' of all chromosomes.
                            If .N > Mx_DN Then Mx_DN = .N

                        End With

                    Next

                End With

            Next

        Next


	End Sub
	
	
	Private Sub CB1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB1.CheckedChanged

        ' Limits is Nothing until a file has been loaded, hence the check.
        If Not IsNothing(Limits) Then Limits.Visible = CB1.Checked
	End Sub


	Private Sub Chroms_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chroms.SelectedIndexChanged

		' The list position is mapped through OChr to the chromosome index, because the list shows
		' names in the order they were read while OChr holds them sorted.
		Act_Chr = OChr(Chroms.SelectedIndex + 1)
		VNChr = Chroms.SelectedIndex + 1
		Name_Chr = Ch(Act_Chr).N
		Num_CH = Act_Chr

		' Before the first DrawG only the current chromosome is recorded; there is no chart area
		' to draw into yet.
		If Not G_Init Then Return

        Annul = True

        ' The Limits form is refreshed before redrawing, so both show the same chromosome.
        Limits.CHR_Segment_Opt_Actualize()

        DrawG()
        DrawCHR()

	End Sub

    ''' <summary>
    ''' Switching unit discards the current segmentation, offering to save it first, and starts a
    ''' fresh one of one segment per chromosome from 0 to Chr_Lim with every row unassigned (-1).
    ''' Clear_All_Click calls this handler directly to get the same reset.
    ''' </summary>
    Private Sub Units_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Units.SelectedIndexChanged

        Dim I, J As Integer

		' Skipped while ListVar renames the units, because the unit itself does not change then.
		If Mod_Id Then Exit Sub

		If Val_Changed Then


			Title = "Modifications non saved"
			Msg = "Modifications on current accession '" & ISeg.Name & "' will be lost !" & vbNewLine
			
			' Clear_All is only enabled after a segmentation file has been opened or saved, so
			' saving into the current file is only offered when one exists.
			If Clear_All.Enabled Then

                Msg &= "Select 'Yes' to save in current file" & vbNewLine
                Msg &= "Select 'No' to save in a new file" & vbNewLine

            Else

                Msg &= "Select 'Ok' to save in a new file" & vbNewLine

			End If

			Msg &= "Select Cancel to continue without saving..." & vbNewLine

			If Clear_All.Enabled Then

                DgDef = MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Information
            Else
                DgDef = MsgBoxStyle.OkCancel + MsgBoxStyle.Information

			End If
			
			Response = MsgBox(Msg, DgDef, Title)

			' Yes writes to the current R_Seg and F_Seg; No or Ok goes through Seg_New_Click,
			' which asks for a new file name before saving.
			If Response = MsgBoxResult.Yes Then
				
				FSeg_Save(Retour)
				
			ElseIf Response = MsgBoxResult.No Or Response = MsgBoxResult.Ok Then
				
				Seg_New_Click(A_Param, New System.EventArgs)
				
			End If
			
		End If
		
		
		' Units is filled in file order, so its position plus one is the unit index.
		Act_Acc = Units.SelectedIndex + 1
		
		Model_File.Text = "No file..."
		Saved_File.Text = "No file..."
		
		Clear_All.Enabled = False
		
		' The previous segmentation is discarded before the new one is built.
		ISeg = Nothing
		
		ISeg.Name = Units.SelectedItem
		
		ReDim ISeg.LV(NbChr)
		
		
		' Each chromosome gets two boundaries, 0 and Chr_Lim, so one segment spans it. Example:
		' Chr_Lim 43.27 gives boundaries 0 and 43.27 and four blank boxes across the whole width.
		' Al is sized 0 to 4 and used from 1 to 4, one entry per painted row.
		For I = 1 To NbChr
			
			With ISeg.LV(I)
				
				.Chr_Name = Ch(I).N
				.Chr_Num = I
				ReDim .a(1)
				
				.a(0).Pos = 0
				
				.a(1).Pos = Chr_Lim(I)
				
				ReDim .a(0).Al(4)
				ReDim .a(1).Al(4)
				
				For J = 1 To 4
					
					.a(0).Al(J) = -1
					
				Next
				
				For J = 1 To 4
					
					.a(1).Al(J) = -1
					
				Next
				
			End With
			
		Next
		
		Val_Changed = False
		
		' Redraws the chart and the picture with the emptied segmentation.
		Chroms_SelectedIndexChanged(Me, New EventArgs)
		
	End Sub
	
#Region "Open or Save SpSeg files or limits..."
	
	''' <summary>
	''' Loads segment boundaries from a limits file into ISeg. The header line must start with the
	''' limits-file marker, the next line must give the chromosome count, and then one line per
	''' chromosome lists its name followed, from the fourth field on, by boundary positions. Each
	''' boundary starts with all four rows unassigned, and Chr_Lim is appended as the final one.
	''' Retour ends as 0 on success, 99 for a wrong count, 98 for an unknown name or 1 otherwise,
	''' and each code shows its own message.
	''' </summary>
	Private Sub Limits_Read(ByRef Retour As Integer)
		
		Dim CP As String

		Dim K, L As Integer

        Dim Record_Lim As String
        Dim Tb_Str() As String

        Dim I, J As Integer


        Dim IFree As Integer = FreeFile()


        FileOpen(IFree, R_Lim & "\" & F_Lim, OpenMode.Input)

		' Retour stays 1 unless the whole file is read, so a wrong header or any error caught by
		' the handler ends as a format failure.
		Retour = 1

        On Error GoTo 0

        On Error GoTo L1


        TELLAVEL_Main.Cursor = Cursors.WaitCursor

        TELLAVEL_Main.PB1.Visible = True


        Record_Lim = LineInput(IFree)

        If Strings.Left(Record_Lim, 24) = "#TELLAVEL-Div-LimitsFile" Then


            Record_Lim = LineInput(IFree)
            Tb_Str = Split(Record_Lim, vbTab)

            ' The count must equal NbChr exactly, so files from other data sets are refused.
            If CStr(Tb_Str(0)) <> NbChr Then

                Retour = 99

                GoTo L1

            End If


            For I = 1 To NbChr

                Record_Lim = LineInput(IFree)
                Tb_Str = Split(Record_Lim, vbTab)

                ' Looks the name up among loaded chromosomes. If nothing matches, the loop leaves
                ' J at NbChr + 1, which is the test below.
                For J = 1 To NbChr

                    If Ch(J).N = Tb_Str(0) Then Exit For

                Next

                If J = NbChr + 1 Then

                    Retour = 98
                    GoTo L1

                End If

                ' Only the existing first boundary (position 0 from the last reset) is kept; the
                ' file's positions replace the rest.
                ReDim Preserve ISeg.LV(J).a(0)

                ' Fields from index 3 are positions, stopping at a field of 0 or at the end of the
                ' line. In both cases K ends on the next free slot. Example: "chr05, x, y, 5.2,
                ' 10.4, 0" gives boundaries 0, 5.2, 10.4 and then Chr_Lim at slot 3.
                For K = 3 To UBound(Tb_Str)

                    If Tb_Str(K) = 0 Then Exit For

                    ReDim Preserve ISeg.LV(J).a(K - 2)

                    ISeg.LV(J).a(K - 2).Pos = CSng(Tb_Str(K))

                    ReDim Preserve ISeg.LV(J).a(K - 2).Al(4)

                    For L = 1 To 4

                        ISeg.LV(J).a(K - 2).Al(L) = -1

                    Next

                Next

                ' The chromosome's end closes the last segment, so the segments always reach
                ' Chr_Lim.
                ReDim Preserve ISeg.LV(J).a(K - 2)

                ISeg.LV(J).a(K - 2).Pos = Chr_Lim(J)

                ReDim Preserve ISeg.LV(J).a(K - 2).Al(4)

                For L = 1 To 4

                    ISeg.LV(J).a(K - 2).Al(L) = -1

                Next

            Next

            ' Redraws with the new boundaries.
            Chroms_SelectedIndexChanged(Me, New EventArgs) ' Draw CHR

            Retour = 0

        End If


L1:

        ' Reached both after success and through the error handler, so the file is closed in
        ' either case before the result is reported.
        FileClose(IFree)

		If Retour = 1 Then

			Title = "File error !"
			
			Msg = "Selected file is not a TELLAVEL-Div limits file" & vbNewLine
			Msg &= "Please select another file..." & vbNewLine
			Msg &= Err.Description & vbNewLine
			
			DgDef = MsgBoxStyle.Critical
			
			Response = MsgBox(Msg, DgDef, Title)


		ElseIf Retour = 98 Then

			Title = "File error !"

			Msg = "Selected file has not the same chromosomes identifiaction" & vbNewLine
			Msg &= "Please select another file..." & vbNewLine
			Msg &= Err.Description & vbNewLine
			
			DgDef = MsgBoxStyle.Critical
			
			Response = MsgBox(Msg, DgDef, Title)
			
		ElseIf Retour = 99 Then

			Title = "File error !"
			
			Msg = "Selected file has not the right number of chromosomes" & vbNewLine
			Msg &= "Please select another file..." & vbNewLine
			Msg &= Err.Description & vbNewLine
			
			DgDef = MsgBoxStyle.Critical
			
			Response = MsgBox(Msg, DgDef, Title)
			
			
		ElseIf Retour <> 0 Then
			
			Title = "File error !"
			
			Msg = "Selected file is not at the right format" & vbNewLine
			Msg &= "Please select another file..." & vbNewLine
			Msg &= Err.Description & vbNewLine
			
			DgDef = MsgBoxStyle.Critical
			
			Response = MsgBox(Msg, DgDef, Title)
			
		End If
		
		TELLAVEL_Main.Cursor = Cursors.Default
		TELLAVEL_Main.PB1.Visible = False
		
	End Sub


    ''' <summary>
    ''' Loads a segmentation file written by FSeg_Save. After the marker line and up to the
    ''' "Chromosomes:" line, the file must match the loaded data in chromosome count, allele group
    ''' count, names and colour codes. Then comes one block per chromosome: a header line with
    ''' number, name and limit, followed by rows of position and four group numbers, ended by a line
    ''' without a tab. Results are stored in ISeg.LV and Chr_Lim, and the return codes 95 to 99 each
    ''' select their own message.
    ''' </summary>
    Private Sub FSeg_Read(ByRef Retour As Integer)

        Dim CP, Cat, Fonc As String

        Dim IFree As Integer
        Dim I, L As Integer
        Dim K, K1, K2 As Integer

        Dim Record_Col As String
        Dim Tb_Str() As String


        IFree = FreeFile()

        FileOpen(IFree, R_Seg & "\" & F_Seg, OpenMode.Input)

        Retour = 1

        On Error GoTo 0

        On Error GoTo L1


        TELLAVEL_Main.Cursor = Cursors.WaitCursor

        TELLAVEL_Main.PB1.Visible = True

        Record_Col = LineInput(IFree)

        If Strings.Left(Record_Col, 40) = "#TELLAVEL-Div-ChromosomeSegmentationFile" Then


            ' Skips the unit name, data file name and blank line written by FSeg_Save.
            Do

                Record_Col = LineInput(IFree)

            Loop Until Strings.Left(Record_Col, 12) = "Chromosomes:"

            Tb_Str = Split(Record_Col, vbTab)

            ' Field 1 holds the chromosome count and field 2 a position that can raise MaxPos.
            If CStr(Tb_Str(1)) <> NbChr Then

                Retour = 99

                GoTo L1

            End If

            If CStr(Tb_Str(2)) > MaxPos Then

                MaxPos = CStr(Tb_Str(2))

            End If

            Record_Col = LineInput(IFree)
            Tb_Str = Split(Record_Col, vbTab)

            ' The first field of the names line is the group count, and the names follow from
            ' field 2, index 0 first.
            If CStr(Tb_Str(0)) <> UNbAl Then

                Retour = 97

                GoTo L1

            End If

            For I = 0 To UNbAl

                If CStr(Tb_Str(I + 2)) <> UNameAl(I) Then

                    Retour = 96

                    GoTo L1

                End If

            Next


            Record_Col = LineInput(IFree)

            Tb_Str = Split(Record_Col, vbTab)

            If CStr(Tb_Str(0)) <> UNbAl Then

                Retour = 97

                GoTo L1

            End If

            ' The colour codes must match too, in the same layout.
            For I = 0 To UNbAl

                If Tb_Str(I + 2) <> CAl(I) Then

                    Retour = 95

                    GoTo L1

                End If

            Next

            ' Skips the blank line FSeg_Save writes before each chromosome block.
            Record_Col = LineInput(IFree)


            For K = 1 To NbChr


                Record_Col = LineInput(IFree)
                Tb_Str = Split(Record_Col, vbTab)

                ' The name only has to exist among the loaded chromosomes; the rows go to slot K
                ' in file order, so the file's order has to match the loaded order.
                For L = 1 To NbChr

                    If Ch(L).N = Tb_Str(1) Then Exit For

                Next

                If L = NbChr + 1 Then

                    Retour = 98
                    GoTo L1

                End If

                ' A stored limit longer than the current one extends Chr_Lim.
                If CDbl(Tb_Str(2)) > Chr_Lim(K) Then

                    Chr_Lim(K) = CDbl(Tb_Str(2))

                End If


                K2 = 0

                Record_Col = LineInput(IFree)
                Tb_Str = Split(Record_Col, vbTab)

                ' Each row adds one boundary with its four group numbers, where -1 means
                ' unassigned. The blank line before the next block has no tab, so its split has
                ' one field and ends the loop; the blank line written last ends the final block.
                Do

                    ReDim Preserve ISeg.LV(K).a(K2)

                    ISeg.LV(K).a(K2).Pos = CSng(Tb_Str(0))

                    ReDim ISeg.LV(K).a(K2).Al(4)

                    For L = 1 To 4

                        ISeg.LV(K).a(K2).Al(L) = CSByte(Tb_Str(L))

                    Next

                    K2 += 1

                    Record_Col = LineInput(IFree)
                    Tb_Str = Split(Record_Col, vbTab)

                Loop While UBound(Tb_Str) > 0


            Next K


            ' Only reached after every block has been read, so a partial file keeps Retour at 1.
            Retour = 0

            Chroms_SelectedIndexChanged(Me, New EventArgs) ' Draw CHR

        End If

L1:

        FileClose(IFree)

        If Retour = 1 Then

            Title = "File error !"
            Msg = "Selected file is not a TELLAVEL-Div Chromosome segmentation file" & vbNewLine
            Msg &= "Please select another file..." & vbNewLine
            Msg &= Err.Description & vbNewLine
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)

        ElseIf Retour = 95 Then

            Title = "File error !"
            Msg = "Selected file has not the same Alleles identifiers colour" & vbNewLine
            Msg &= "Please select another file..." & vbNewLine
            Msg &= Err.Description & vbNewLine
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)

        ElseIf Retour = 96 Then

            Title = "File error !"
            Msg = "Selected file has not the same Alleles identifiers name" & vbNewLine
            Msg &= "Please select another file..." & vbNewLine
            Msg &= Err.Description & vbNewLine
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)


        ElseIf Retour = 97 Then

            Title = "File error !"
            Msg = "Selected file has not the same Alleles identifiers number" & vbNewLine
            Msg &= "Please select another file..." & vbNewLine
            Msg &= Err.Description & vbNewLine
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)

        ElseIf Retour = 98 Then

            Title = "File error !"
            Msg = "Selected file has not the same chromosomes identifiaction" & vbNewLine
            Msg &= "Please select another file..." & vbNewLine
            Msg &= Err.Description & vbNewLine
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)

        ElseIf Retour = 99 Then

            Title = "File error !"
            Msg = "Selected file has not the right number of chromosomes" & vbNewLine
            Msg &= "Please select another file..." & vbNewLine
            Msg &= Err.Description & vbNewLine
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)


        ElseIf Retour <> 0 Then

            Title = "File error !"
            Msg = "Selected file is not at the right format" & vbNewLine
            Msg &= "Please select another file..." & vbNewLine
            Msg &= Err.Description & vbNewLine
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)

        End If

        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False

    End Sub

    ''' <summary>
    ''' Writes the current segmentation in the layout FSeg_Read expects: marker line, unit name,
    ''' data file name, a blank line, the "Chromosomes:" line with count and MaxPos / Fc, then the
    ''' group names and colour codes, then one block per chromosome of "number, name, limit"
    ''' followed by rows of "position, Al(1) to Al(4)". Each block is preceded by a blank line and a
    ''' final blank line ends the file, which is what ends FSeg_Read's row loop.
    ''' </summary>
    Private Sub FSeg_Save(ByRef Retour As Integer)


        Dim CP As String

        Dim I, K As Integer

        Dim J As Integer

        J = FreeFile()


        FileOpen(J, R_Seg & "\" & F_Seg, OpenMode.Output)

        ' Retour stays 1 if any write fails, which selects the error message below.
        Retour = 1

        On Error GoTo L0


        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True


        CP = "#TELLAVEL-Div-ChromosomeSegmentationFile"
        CP &= vbNewLine & ISeg.Name
        CP &= vbNewLine & FichDis.Text & vbNewLine

        CP &= vbNewLine & "Chromosomes:" & vbTab & NbChr & vbTab & MaxPos / Fc & vbNewLine

        Print(J, CP)

        CP = UNbAl & vbTab & "Genotypes:"

        ' Index 0 is included, so the count field is one less than the number of names that
        ' follow.
        For I = 0 To UNbAl

            CP &= vbTab & UNameAl(I)

        Next

        CP &= vbNewLine

        CP &= UNbAl & vbTab & "Colours:"

        For I = 0 To UNbAl

            CP &= vbTab & CAl(I)

        Next

        CP &= vbNewLine

        Print(J, CP)

        For I = 1 To NbChr

            CP = vbNewLine & ISeg.LV(I).Chr_Num _
                     & vbTab & ISeg.LV(I).Chr_Name _
                     & vbTab & Chr_Lim(I) & vbNewLine

            With ISeg.LV(I)

                For K = 0 To UBound(.a)

                    With .a(K)


                        ' CInt writes the group numbers as plain integers, with -1 for unassigned
                        ' boxes.
                        CP &= .Pos & vbTab & CInt(.Al(1)) _
                              & vbTab & CInt(.Al(2)) _
                              & vbTab & CInt(.Al(3)) _
                              & vbTab & CInt(.Al(4)) & vbNewLine

                    End With

                Next

            End With

            Print(J, CP)

        Next

        Print(J, vbNewLine)


        Saved_File.Text = F_Seg

        ' After a save nothing is pending, so the next change of unit no longer asks.
        Mod_Id = False
        Val_Changed = False

        Retour = 0

L0:

        FileClose(J)


        ' Any nonzero Retour means the write stopped early.
        If Retour Then

            Title = "Error while writing file !"

            Msg = Err.Description & vbNewLine
            Msg &= "Sorry..." & vbNewLine
            Msg &= Err.Description & vbNewLine

            DgDef = MsgBoxStyle.Critical

            Response = MsgBox(Msg, DgDef, Title)

        End If

        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False


    End Sub

#End Region
	

#Region "Read and Save Data/Identifiers file"


''' <summary>
''' Reads a results file in two passes. The first pass collects the "##" header lines, takes the
''' allele groups and units from the #CHROM line, and inspects the first filled cell to tell
''' concatenated cells from count cells. The second pass reopens the file and stores each row as a
''' site of its chromosome, in Ch for concatenated data and RCh otherwise. Afterwards it computes
''' Fc, Chr_Lim and NbD, sorts names, prepares the UI, groups the data and selects the first unit
''' and chromosome, which leads to the first DrawG.
''' </summary>
Private Sub Read_SpAll(ByRef Retour As Integer)

        Dim NbL As Integer '----------> Number of lines for all the informations on an individual haplotype

        Dim I, CHL, M_Inf As Integer

        Dim Tb_Str() As String
        Dim IFree, NNB, X0 As Integer
        Dim J, K, L, MxP As Integer


        Dim Bufr, Res As String

        Dim Tb_Struc() As String


        Dim NbInd As Integer '              Number of individuals
        Dim CalG, Calpq As String


        Dim B, L0 As Integer

        Dim Exit_Do As Boolean

        Dim CodeB As Char
        Dim NbColB As Short

        Dim Init_CHR_Seg_Res As Boolean

        Dim Car_N As Integer
        Dim w As Single

        Dim Itm As ListViewItem


        Init_CHR_Seg_Res = True

        ' Drawing stays off until the new data is complete; DrawG at the end sets G_Init again.
        G_Init = False
        Init = True
        Init_CHR_Seg_Res = False


        FichId.Enabled = False

        ListVar.Enabled = False

        Dim NB_Pos As Long = 0

        ' Each load starts with no format detected, no limits file and no segmentation file.
        FConcat = False


        R_Lim = ""

        F_Lim = ""
        R_Seg = ""
        F_Seg = ""


        IFree = FreeFile()

        FileOpen(IFree, Repert1 & "\" & Fich1, OpenMode.Input)

        Retour = 1

        On Error GoTo 0

        On Error GoTo L1

        MxP = 0


        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True

        Bufr = LineInput(IFree)

        ' Files that do not start with "##" skip both passes and keep Retour at 1, which shows the
        ' format error.
        If Strings.Left(Bufr, 2) = "##" Then

            A_Param = Bufr

            While Not EOF(IFree)

                Bufr = LineInput(IFree)

                If Strings.Left(Bufr, 2) = "##" Then

                    A_Param &= vbNewLine & Bufr

                ElseIf Strings.Left(Bufr, 6) = "#CHROM" Then

                    Tb_Struc = Split(Bufr, vbTab)

                    NbColB = UBound(Tb_Struc) + 1


                    UNbAl = 0

                    ReDim UNameAl(UNbAl), CAl(UNbAl)
                    ReDim UName(UNb), NIind_Name(UNb)

                    UNameAl(0) = "Unknown"
                    CAl(0) = 23

                    ' From column 4, every column whose name starts with "SP-All_" is an allele
                    ' group, up to the first column that does not. The name is the text between
                    ' the prefix and "(-", and the colour code is the text after "(-" without its
                    ' last two characters.
                    For I = 4 To NbColB

                        If Strings.Left(Tb_Struc(I), 7) = "SP-All_" Then

                            UNbAl += 1

                            ReDim Preserve UNameAl(UNbAl), CAl(UNbAl)

                            UNameAl(UNbAl) = Mid(Tb_Struc(I), 8)

                            UNameAl(UNbAl) = Strings.Left(UNameAl(UNbAl), InStr(UNameAl(UNbAl), "(-") - 1)

                            CalG = Mid(Tb_Struc(I), InStr(Tb_Struc(I), "(-") + 2)

                            CAl(UNbAl) = Mid(CalG, 1, Len(CalG) - 2)

                        Else

                            Exit For

                        End If

                    Next

                    ' All remaining columns are units. Example: 10 columns with 2 groups give
                    ' units in columns 6 to 9, so UNb = 4.
                    UNb = NbColB - 4 - UNbAl

                    ReDim UName(UNb), NIind_Name(UNb)

                    L = 0

                    For I = 4 + UNbAl To NbColB - 1

                        L += 1

                        UName(L) = Tb_Struc(I)

                        NIind_Name(L) = UName(L)

                    Next


                    Do

                        Bufr = LineInput(IFree)

                        Tb_Struc = Split(Bufr, vbTab)


                        For I = 1 To UNb

                            If Tb_Struc(3 + UNbAl + I) <> "." Then

                                GoTo Pas

                            End If

                        Next

                    Loop

Pas:

                    B = 3 + UNbAl + I

                    Tb_Str = Split(Tb_Struc(B), "-")

                    ' A cell with exactly one "-" and a two-character second part, such as "3-21",
                    ' marks the concatenated format.
                    If UBound(Tb_Str) = 1 Then

                        If Len(Tb_Str(1)) = 2 Then

                            FConcat = True

                            Exit While

                        End If

                    ElseIf UBound(Tb_Str) > 1 Then

                        ' A cell with several "-" and a two-character first part is taken as the
                        ' older layout, which is refused below.
                        If Len(Tb_Str(0)) = 2 Then

                            Init_CHR_Seg_Res = True

                        End If

                        Exit While

                    End If
                    Exit While

                End If

            End While

            ' Without a #CHROM line the file is not a .SpAl one.
            If NbColB = 0 Then GoTo L1

            ' The first pass only reads up to the first filled row, so the file is closed and
            ' reopened for the full read.
            FileClose(IFree)


            If Init_CHR_Seg_Res Then

                Title = "Wrong file type !"

                Msg = "Selected file is not at the right format" & vbNewLine
                Msg = "File format is in old version of concatenated allels files" & vbNewLine
                Msg &= "Please select another file or re run the concatenate 'SpAll' file procedure..." & vbNewLine
                DgDef = MsgBoxStyle.Information

                Response = MsgBox(Msg, DgDef, Title)

                TELLAVEL_Main.Cursor = Cursors.Default
                TELLAVEL_Main.PB1.Visible = False


                Exit Sub

            End If


            ' The second pass skips everything up to and including the #CHROM line.
            IFree = FreeFile()

            FileOpen(IFree, Repert1 & "\" & Fich1, OpenMode.Input)

            Retour = 1

            On Error GoTo 0

            On Error GoTo L1

            While Not EOF(IFree)

                Bufr = LineInput(IFree)

                If Strings.Left(Bufr, 2) <> "##" Then

                    If Strings.Left(Bufr, 6) = "#CHROM" Then

                        Exit While

                    End If

                End If

            End While


            NChr = 0
            NbChr = 0
            Cur_Chr = ""

            MaxPos = 0

            While Not EOF(IFree)

                Bufr = LineInput(IFree)

                ' A line that is exactly "##" ends the data rows.
                If Bufr = "##" Then Exit While

                Tb_Struc = Split(Bufr, vbTab)

                N_Chr = Tb_Struc(0)

                ' A new name in column 0 starts a new chromosome, so the rows of one chromosome
                ' must be contiguous; a name that comes back later becomes another entry.
                If N_Chr <> Cur_Chr Then

                    NbChr += 1

                    NChr = NbChr

                    Cur_Chr = N_Chr

                    MxP = 0

                    If FConcat Then

                        ReDim Preserve Ch(NbChr)
                        ReDim Ch(NChr).W(MxP)
                        Ch(NChr).N = N_Chr

                    Else

                        ReDim Preserve RCh(NbChr)
                        ReDim RCh(NChr).W(MxP)
                        RCh(NChr).N = N_Chr

                    End If

                End If


                ' MxP counts the rows of the current chromosome, and each row becomes entry MxP.
                MxP += 1

                 If MxP > NB_Pos Then NB_Pos = MxP


                If FConcat Then

                    ReDim Preserve Ch(NChr).W(MxP)
                    ReDim Ch(NChr).W(MxP).V(UNb)

                    Ch(NChr).W(MxP).PD = CLng(Tb_Struc(1))
                    Ch(NChr).W(MxP).NP = 1

                Else

                    ReDim Preserve RCh(NChr).W(MxP)
                    ReDim RCh(NChr).W(MxP).V(UNb)

                    RCh(NChr).W(MxP).PD = CLng(Tb_Struc(1))
                    RCh(NChr).W(MxP).PF = CLng(Tb_Struc(1))
                    RCh(NChr).W(MxP).NP = 1

                End If

                If CDbl(Tb_Struc(1)) > MaxPos Then

                    MaxPos = CLng(Tb_Struc(1))

                End If

                If FConcat Then

                    With Ch(NChr)


                        With .W(MxP)

                            For K = 1 To UNb

                                B = 3 + UNbAl + K

                                With .V(K)

                                    ReDim .V(0)

                                    ' A concatenated cell "n-xy" gives N = n and V(0) = x / (x +
                                    ' y). Example: "3-21" gives N 3 and V(0) 2/3. When x + y is 0,
                                    ' N stays 1 and V(0) stays 0, so no point is drawn.
                                    If Tb_Struc(B) <> "." Then

                                        .N = 1

                                        Tb_Str = Split(Tb_Struc(B), "-")

                                        CHL = CByte(Mid(Tb_Str(1), 1, 1))
                                        L0 = CByte(Mid(Tb_Str(1), 2, 1))

                                        If CByte(CHL + L0) > 0 Then

                                            .N = CUShort(Tb_Str(0))

                                            .V(0) = CHL / CByte(CHL + L0)

                                        End If

                                    End If

                                End With

                            Next

                        End With
                    End With

                Else


                    With RCh(NChr)


                        With .W(MxP)

                            For K = 1 To UNb

                                B = 3 + UNbAl + K

                                With .V(K)

                                    ReDim .Nb(UNbAl)
                                    .Ef = 0
                                    .N = 0


                                    ' A count cell holds UNbAl + 1 counts separated by "-".
                                    ' Example: "0-3-1" with 2 groups gives Nb (0, 3, 1), Ef 4 and
                                    ' N 1. A "." cell leaves everything at 0.
                                    If Tb_Struc(B) <> "." Then

                                        .N = 1

                                        Tb_Str = Split(Tb_Struc(B), "-")

                                        For I = 0 To UNbAl

                                            .Nb(I) = CUShort(Tb_Str(I))
                                            .Ef += .Nb(I)

                                        Next
                                    End If

                                End With

                            Next

                        End With


                    End With


                End If

            End While

            ' Fc grows by tens until MaxPos / Fc is at most 100. Example: MaxPos 43,270,000 gives
            ' Fc 1,000,000 and an axis of 0 to 43.27.
            Fc = 1

            Do

                If (MaxPos / Fc) <= 100 Then Exit Do

                Fc *= 10

            Loop

            Retour = 0

        End If

L1:
        FileClose(IFree)

        If Retour = 0 Then

            ' Group 0 is relabelled "N.D."; every group, 0 included, gets its brush from its
            ' colour code.
            ReDim Brush(UNbAl)

            Brush(0) = New SolidBrush(Color.Gray)

            UNameAl(0) = "N.D."

            For I = 0 To UNbAl

                Brush(I) = New SolidBrush(Couleurs(CAl(I)))

            Next

            Sel_GR = -1


            With Units

                .Items.Clear()

                For I = 1 To UNb

                    .Items.Add(UName(I))

                Next

                ' Selection sort by name: each pass picks the smallest name strictly greater than
                ' the previous pick, with a long run of "z" as the starting upper bound. OUn(1)
                ' starts at 1 in case the first name is already the smallest.
                ReDim OUn(.Items.Count())

                Res = UName(1)
                Calpq = ""

                J = 1

                OUn(1) = 1

                Do

                    For I = 1 To .Items.Count()

                        If (UName(I) > Calpq) And (UName(I) < Res) Then

                            Res = UName(I)
                            OUn(J) = I

                        End If

                    Next

                    Calpq = UName(OUn(J))
                    Res = "zzzzzzzzzzzzzzz"

                    J += 1

                Loop Until J > .Items.Count()


                NB_Site = 0

            End With


            With Chroms

                .Items.Clear()

                If FConcat Then

                    For I = 1 To UBound(Ch)

                        If UCase(Ch(I).N) = "CHRUN_RANDOM" Then

                            ' Chromosome numbers are padded to two digits so that text sorting
                            ' puts them in numeric order. Example: "chr5" becomes "chr05" and
                            ' sorts before "chr10"; "chrUn_random" becomes "chr00", and "mito1"
                            ' becomes "mito01".
                            Ch(I).N = Strings.Left(Ch(I).N, 3) & "00"

                        ElseIf UCase(Strings.Left(Ch(I).N, 3)) = "CHR" Then

                            Ch(I).N = Strings.Left(Ch(I).N, 3) & Format(CInt(Mid(Ch(I).N, 4)), "00")

                        ElseIf UCase(Strings.Left(Ch(I).N, 4)) = "MITO" Then

                            Ch(I).N = Strings.Left(Ch(I).N, 4) & Format(CInt(Mid(Ch(I).N, 5)), "00")


                        End If


                        .Items.Add(Ch(I).N)

                        NB_Site += UBound(Ch(I).W)

                    Next


                    ' Same sort as for units. Example: names chr02, chr01, chr10 give OChr = 2, 1,
                    ' 3.
                    ReDim OChr(.Items.Count())
                    Res = Ch(1).N
                    Calpq = ""

                    J = 1
                    OChr(1) = 1

                    Do

                        For I = 1 To .Items.Count

                            If (Ch(I).N > Calpq) And (Ch(I).N < Res) Then

                                Res = Ch(I).N
                                OChr(J) = I

                            End If

                        Next


                        Calpq = Ch(OChr(J)).N
                        Res = "zzzzzzzzzzzzzzz"

                        J += 1

                    Loop Until J > .Items.Count

                    ' Setting the index raises Chroms_SelectedIndexChanged, which only records the
                    ' chromosome here because G_Init is still False.
                    .SelectedIndex = 0

                Else


                    For I = 1 To UBound(RCh)

                        If UCase(RCh(I).N) = "CHRUN_RANDOM" Then

                            RCh(I).N = Strings.Left(RCh(I).N, 3) & "00"

                        ElseIf UCase(Strings.Left(RCh(I).N, 3)) = "CHR" Then

                            RCh(I).N = Strings.Left(RCh(I).N, 3) & Format(CInt(Mid(RCh(I).N, 4)), "00")

                        ElseIf UCase(Strings.Left(RCh(I).N, 4)) = "MITO" Then

                            RCh(I).N = Strings.Left(RCh(I).N, 4) & Format(CInt(Mid(RCh(I).N, 5)), "00")


                        End If

                        .Items.Add(RCh(I).N)

                        NB_Site += UBound(RCh(I).W)

                    Next


                    ReDim OChr(.Items.Count())
                    Res = RCh(1).N
                    Calpq = ""

                    J = 1
                    OChr(1) = 1

                    Do

                        For I = 1 To .Items.Count

                            If (RCh(I).N > Calpq) And (RCh(I).N < Res) Then

                                Res = RCh(I).N
                                OChr(J) = I

                            End If

                        Next


                        Calpq = RCh(OChr(J)).N
                        Res = "zzzzzzzzzzzzzzz"

                        J += 1

                    Loop Until J > .Items.Count


                End If


            End With


            Label7.Text = FormatNumber(NB_Site, 0, , , True) & " Sites"


            ' Both must be filled before Units is selected below, because the segmentation reset
            ' reads Chr_Lim.
            ReDim Chr_Lim(NbChr)

            ReDim NbD(NbChr, UNb)

            If FConcat Then

                For I = 1 To NbChr

                    MxP = UBound(Ch(I).W)


                    ' The chromosome's end is its last site position in Fc units: PD for
                    ' concatenated data and PF for raw sites.
                    Chr_Lim(I) = CDbl(Ch(I).W(MxP - 0).PD / Fc)


                    For J = 1 To UNb

                        For K = 1 To MxP

                            NbD(I, J) += Ch(I).W(K).V(J).N

                        Next

                    Next


                Next

            Else

                For I = 1 To NbChr

                    MxP = UBound(RCh(I).W)


                    Chr_Lim(I) = CDbl(RCh(I).W(MxP - 0).PF / Fc)


                    For J = 1 To UNb

                        For K = 1 To MxP

                            NbD(I, J) += RCh(I).W(K).V(J).N

                        Next

                    Next


                Next

            End If

            GB_Size.Enabled = True

            ' Concatenated data are already one value per site, so windowing is fixed at one site
            ' and the count series is disabled.
            If FConcat Then

                W_SNP.Checked = True

                W_KB.Enabled = False
                W_SNP.Enabled = False
                W_Size.Text = 1
                W_Size.Enabled = False
                W_Step.Enabled = False
                DN.Enabled = False

            Else

                W_KB.Enabled = True
                W_SNP.Enabled = True
                W_KB.Checked = True
                W_Size.Text = 50
                W_Size.Enabled = True
                W_Step.Enabled = True
                DN.Enabled = True

            End If


            Chroms.Enabled = True

            Units.Enabled = True
            FichId.Enabled = True

            Load_Limits.Enabled = True

            Init = False
            HS1.Enabled = True


            If FConcat Then

            Else

                ' Ch must hold windows before Units is selected below, because that handler and
                ' DrawG read chromosome names from Ch.
                Group_Data()


            End If


            ' Every group starts visible, with its list item checked and drawn in the group's
            ' colour.
            ReDim Ser_Vis(UNbAl)


            With Series_ListView

                .Clear()
                .View = Windows.Forms.View.Details
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("Series", 150, HorizontalAlignment.Left)
                .Width = 155
                .MultiSelect = False
                .HideSelection = False
                .CheckBoxes = True


                For I = 1 To UNbAl

                    Itm = New ListViewItem(UNameAl(I))

                    Itm.SubItems.Add(UNameAl(I))
                    Itm.ForeColor = Couleurs(CAl(I))

                    Itm.Checked = True

                    Series_ListView.Items.Add(Itm)

                    Ser_Vis(I) = True

                Next


            End With

            Series_View.Enabled = True


            ' Selecting the first unit builds the empty segmentation for every chromosome.
            Units.SelectedIndex = 0

            Name_Chr = Ch(Act_Chr).N
            Num_CH = Act_Chr
            Annul = True

            ' Any Limits form from an earlier file is discarded before a new one is created.
            If Not IsNothing(Limits) Then Limits.Dispose()

            Limits = New CHR_Segment_Opt
            T_Appelant = "Limits for CHR Segment:"

            ' Selecting the first chromosome sets Act_Chr before the first DrawG.
            Chroms.SelectedIndex = 0

            Limits.TopMost = True
            Limits.Show()

            Seg_Open.Enabled = True
            Seg_New.Enabled = True

            ' The first full draw; it sets G_Init, so later selection changes redraw at once.
            DrawG()

        Else

            Title = "File error !"

            Msg = "Selected file is not at the right format" & vbNewLine
            Msg &= "Please select another file..." & vbNewLine
            Msg &= Err.Description & vbNewLine

            DgDef = MsgBoxStyle.Critical

            Response = MsgBox(Msg, DgDef, Title)

            ' After a failed read the controls that depend on loaded data are disabled.
            Units.Enabled = False
            Chroms.Enabled = False
            GB_Size.Enabled = False
            FichId.Enabled = False
            Load_Limits.Enabled = False
            HS1.Enabled = False

        End If

        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False

    End Sub


    ''' <summary>
    ''' Loads an identifiers file (.don) for the current units into IFI and lists its identifier
    ''' rows in ListVar; choosing a row renames the units.
    ''' </summary>
    Private Sub FichId_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FichId.Click

        Dim FExt1, FExt2, FExt3, Ttrait, CmdF As String
        Dim NumFich, NbInd As Integer
        Dim SelecEnr As Boolean

        Dim RangV, RangF(1) As Integer


        FExt1 = ""

        Chx_FichInit(Fich_Opt)


        Fich_Opt.Filters = "Identifiers (.don)|*.don"
        Fich_Opt.InitDir = Repert2
        ' The default name is the current file name up to its first dot plus "don". Example:
        ' "run1.SpAl" becomes "run1.don".
        Fich_Opt.FileName = Strings.Left(NomFich, InStr(NomFich, ".")) & "don"
        Fich_Opt.RequireExt = "don"
        Fich_Opt.DialogTitle = "Choose identifiers file to use"
        Fich_Opt.CancelError = True

        Chx_Fichier(Fich_Opt, NumFich)

        If NumFich Then Exit Sub

        Fich2 = Fich_Opt.FileName

        NOMFICHIER(Fich2, Repert2, Fich2, FExt1)


        IFI.Chemin = Repert2
        IFI.Nom = Fich2


        ' A nonzero NumFich from the loader stops here, leaving the previous identifiers in place.
        Lect_DonC_New(IFI, UNb, NIind_Name, NumFich)

        If NumFich Then Exit Sub

        FichIdent.Text = Fich2

        ListVar.Visible = True
        ListVar.Items.Clear()

        ' One entry per identifier row, 0 to IFI.Nv; row 0 is selected, which renames the units at
        ' once.
        For NbInd = 0 To IFI.Nv

            ListVar.Items.Add(Trim(IFI.Ident(NbInd, 0)))

        Next

        ListVar.SelectedIndex = 0

        ListVar.Enabled = True

    End Sub

#End Region
	
	Private Sub CHR_Segment_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

		' The first activation asks for a results file at once. Afterwards the Limits form is
		' shown whenever this form is active.
		If Init Then Input_File_Click(Input_File, New System.EventArgs)

		If Not Init Then Limits.Visible = True

	End Sub
	
	Private Sub CHR_Segment_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

		' Limits is hidden whenever the form loses activation; the Init check avoids touching it
		' before it exists.
		If Not Init Then Limits.Visible = False

	End Sub
	
	Private Sub CHR_Segment_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		' Limits is a separate form, so it has to be closed along with this one.
		If Not IsNothing(Limits) Then Limits.Close()
		
	End Sub
	
	Private Sub CHR_Segment_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

		If Not Init Then Limits.Visible = True

	End Sub


	Private Sub CHR_Segment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' FTP scales the form font, which is made bold.
		Font = New Font(Font.Name, Font.Size * FTP, FontStyle.Bold)

		Init = True

		Dim I As Integer

		With W_Step

			.Items.Clear()

			' Overlap choices from 0 to 90 %, in steps of 10; 100 would give a step of 0.
			For I = 0 To 90 Step 10

				.Items.Add(I)

			Next

			.SelectedIndex = 0

		End With


        ' Initial value only; Read_SpAll sets Fc again for each file.
        Fc = 10000000

        ' Indexes 1 to 11 are filled; Picture1_Paint reads the entry at VNChr.
        ReDim CM(11)

        CM(1) = 26.121155!
        CM(2) = 2.8721297!
        CM(3) = 16.252605!
        CM(4) = 15.752271!
        CM(5) = 23.601627!
        CM(6) = 20.735128!
        CM(7) = 19.795256!
        CM(8) = 23.611526!
        CM(9) = 22.421585!
        CM(10) = 3.0373733!
        CM(11) = 12.475948!

        ' The picture fills the panel; Picture1_Paint resizes it again on each paint.
        Picture1.Width = Panel1.Width
        Picture1.Height = Panel1.Height

    End Sub

	
	Private Sub CHR_Segment_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus

		If Not Init Then Limits.Visible = False

	End Sub
	
	Private Sub CHR_Segment_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

		' Shows the chart size, for example "Size=800 x 450".
		Label4.Text = "Size=" & Chart1.Width & " x " & Chart1.Height

	End Sub

	Private Sub Info_Stats_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Info_Stats.Click

		Title = "Parameters analysis of current results file"

        ' Title and Msg are set before Info_Fichier is shown; Msg lists the file, its folder and
        ' all "##" header lines.
        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbNewLine & vbNewLine
		
		Msg &= A_Param & vbNewLine
        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()

	End Sub
	
	Private Sub Input_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Input_File.Click

		Dim FExt1 As String
		Dim NumFich As Integer
		
		
		FExt1 = ""
		
		' The label is cleared first and only set again after a successful read.
		FichDis.Text = "No selected file..."
		
		Chx_FichInit(Fich_Opt)
		
		Fich_Opt.Filters = "Specific allels identification file results (.SpAl)|*.SpAl"
		Fich_Opt.DialogTitle = "Choose the Specific allels results file to view"

		Chx_Fichier(Fich_Opt, NumFich)

		If NumFich Then Exit Sub
		
		Fich1 = Fich_Opt.FileName
		
		NOMFICHIER(Fich1, Repert1, Fich1, FExt1)

		' The folder and name used by FileOpen in Read_SpAll come from the NOMFICHIER call just
		' before it.
		Read_SpAll(NumFich)

        If NumFich Then Exit Sub
		
		' The identifiers dialog starts in the folder of the data file.
		Repert2 = Repert1

        FichDis.Text = Fich1

    End Sub

    Private Sub Load_Limits_Click(sender As Object, e As EventArgs) Handles Load_Limits.Click

        Dim FExt1 As String
        Dim NumFich As Integer


        FExt1 = ""

        Chx_FichInit(Fich_Opt)

        Fich_Opt.Filters = "Limits visualistion file (.Limits)|*.Limits"
        Fich_Opt.DialogTitle = "Choose the Limits file to load"

        Chx_Fichier(Fich_Opt, NumFich)

        If NumFich Then Exit Sub

        F_Lim = Fich_Opt.FileName

        NOMFICHIER(F_Lim, R_Lim, F_Lim, FExt1)

        ' Limits_Read redraws itself on success; the Limits form and chart are then refreshed for
        ' the current chromosome.
        Limits_Read(NumFich)

        If NumFich Then Exit Sub


        Name_Chr = Ch(Act_Chr).N
        Num_CH = Act_Chr
        Annul = True

        Limits.CHR_Segment_Opt_Actualize()

        DrawG()

    End Sub

    Public Cur_Chr As String
	
	Public N_Chr As String
	
	Private Sub ListVar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListVar.SelectedIndexChanged
		
		Dim I, J As Integer
		Dim G, IG As String
		
		Index_Ident = ListVar.SelectedIndex
		
		If Index_Ident = -1 Then Exit Sub
		
		' Row 0 gives plain names. Other rows add the row-0 name in brackets, for example
		' "Plant7-(A12)", so that renamed units stay recognisable.
		If Index_Ident = 0 Then
			For I = 1 To UNb
				UName(I) = IFI.Ident(Index_Ident, IFI.IdId(I))
			Next
		Else
			For I = 1 To UNb
				UName(I) = IFI.Ident(Index_Ident, IFI.IdId(I)) & "-(" & IFI.Ident(0, IFI.IdId(I)) & ")"
			Next
		End If
		
		' The selected unit's name is kept so the same unit can be selected again after the list
		' is rebuilt.
		G = UName(OUn(Act_Acc))

        ' Mod_Id makes Units_SelectedIndexChanged return early, so the rebuild keeps the current
        ' segmentation.
        Mod_Id = True

        With Units

            .Items.Clear()

            For I = 1 To UNb

                .Items.Add(UName(I))

            Next
			
			ReDim OUn(.Items.Count())
			
            ' OUn maps each list position to the first unit whose name equals that item; with the
            ' list filled in unit order this is position = index.
            For J = 1 To .Items.Count()

                For I = 1 To UNb
					
                    If UName(I) = CStr(.Items(J - 1)) Then
						
						OUn(J) = I
						
                        Exit For
						
                    End If
					
                Next
				
            Next
			
			' Finds the new position of the remembered name and selects it.
			For I = 0 To .Items.Count()
				
                If .Items(I) = G Then

                    Act_Acc = I + 1
					
                    Exit For
					
                End If
				
			Next
			
            .SelectedIndex = Act_Acc - 1
			
			' The segmentation is now named after the new form of the unit's name, which FSeg_Save
			' writes and Seg_New_Click proposes as the file name.
			ISeg.Name = G


        End With

		
        Mod_Id = False
		
		DrawG()
		
	End Sub
	
#Region "Picture Routine"
	
	
	Private Sub Panel1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Resize

		' No repaint is needed when the picture already has the panel's size.
		If Picture1.Width = Panel1.Width Then

			If Picture1.Height = Panel1.Height Then Exit Sub

		End If

        Picture1.Refresh()


	End Sub
	
	''' <summary>
	''' A click on a legend square selects that allele group. With a group selected, a left click on
	''' a box assigns that group to it and any other button clears it back to -1. Every change marks
	''' the segmentation as modified and repaints.
	''' </summary>
	Private Sub Picture1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Picture1.MouseClick

        Dim I, L As Integer
		Dim X, Y As Single
		Dim Trouve As Boolean


		X = e.X
		Y = e.Y

        Trouve = False

        ' Legend squares are 20 by 15 pixels from the corners stored in P_Leg by the last paint.
        For I = 0 To UNbAl

            If X >= P_Leg(I, 0) And X <= P_Leg(I, 0) + 20 Then
                If Y >= P_Leg(I, 1) And Y <= P_Leg(I, 1) + 15 Then

                    Sel_GR = I
                    Trouve = True
                    Picture1.Refresh()
                    Exit Sub

                End If
            End If

        Next

        If Sel_GR <> -1 And Not Trouve Then


            ' The row index in P_Pt is already the Al index (row label 4 at the top down to 1), so
            ' it addresses the box's value directly.
            For L = 0 To UBound(P_Pt, 2)

                For I = 1 To 4


                    If X >= P_Pt(I, L, 0) And X <= P_Pt(I, L, 1) Then
                        If Y >= P_Pt(I, L, 2) And Y <= P_Pt(I, L, 3) Then

                            ' Le click est sur un carré coloré

                            If e.Button = MouseButtons.Left Then

                                ISeg.LV(Act_Chr).a(L).Al(I) = Sel_GR
                                Trouve = True
                                Val_Changed = True

                                Picture1.Refresh()

                            Else

                                ISeg.LV(Act_Chr).a(L).Al(I) = -1
                                Trouve = True
                                Val_Changed = True

                                Picture1.Refresh()


                            End If
                            Exit Sub


                        End If


                    End If

                Next

            Next
        End If

        If Trouve Then

            Picture1.Refresh()

        End If


    End Sub
	
	''' <summary>
	''' Draws the segmentation picture: a legend of all allele groups along the bottom, the selected
	''' group at the top left, row labels 4 to 1, and for every segment of the current chromosome
	''' four boxes, outlined when unassigned and filled with the group's colour otherwise. Box
	''' positions use the same scale as the chart's plot area, so they line up with the red boundary
	''' lines. It also records P_Leg and P_Pt for mouse hits.
	''' </summary>
	Private Sub Picture1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint

		' Nothing is drawn until DrawG has created the chart area read below.
		If Not G_Init Then Exit Sub

		On Error GoTo 0


        Dim Pincel As New Pen(Color.Blue, 1)
        Dim TR As RectangleF
        Dim XError As Integer
        Dim TChr As Integer
        Dim Fonte As Font
        Dim I, J As Integer


        Tail_Pol = CShort(Police_Active.Size)

        Fonte = New Font(Police_Active.Name, CSng(Tail_Pol), FontStyle.Bold)


        Dim Brush_B As New SolidBrush(Color.Black)
        Dim Brush_R As New SolidBrush(Color.Red)

        If Init Then

            Exit Sub

        End If


        ' Inner plot rectangle of the chart, in percent, used to align the boxes with the chart's
        ' X axis.
        TR = Chart1.ChartAreas.Item(Ch(Act_Chr).N).InnerPlotPosition.ToRectangleF()

        Dim GR_Width, GR_Height As Single
        Dim MaxPosRef As Single


        Dim NumY, X0, Y0, Ech As Single
        Dim MxX, MxY, tx, ty, Hth As Integer

        With e.Graphics

            .Clear(Color.White)
            GR_Width = Panel1.Width
            GR_Height = Panel1.Height

            Picture1.Width = CInt(GR_Width)
            Picture1.Height = CInt(GR_Height)


            ' Scale in pixels per Fc unit. Example: a 1000 px panel with X 5 and Width 92 gives
            ' MxX 870 and X0 75; with MaxPos / Fc 43.27, Ech is about 20.1 px per unit.
            MxX = CInt((GR_Width * TR.Width / 100) - (TR.X * GR_Width / 100))
            MxY = CInt(GR_Height)
            X0 = 1.5 * TR.X * GR_Width / 100

            MaxPosRef = MaxPos / Fc

            NumY = 1

            Ech = MxX / MaxPosRef

            ' Each row takes a fifth of the height, with boxes 5 px shorter to leave a gap; the
            ' fifth band holds the legend. Example: 300 px gives rows every 60 px with 55 px
            ' boxes.
            Y0 = MxY / NumY

            ' Legend squares are spread evenly across the width, one slot per group, including
            ' group 0.
            tx = CInt(GR_Width / (UNbAl + 1))
            ty = CInt(GR_Height - 15)


            ReDim P_Leg(UNbAl, 1)


            For I = 0 To UNbAl

                P_Leg(I, 0) = tx * I
                P_Leg(I, 1) = ty

                .FillRectangle(Brush:=Brush(I), x:=tx * I, y:=ty, Width:=20, Height:=15)

                .DrawString(UNameAl(I), Fonte, Brush_B, CSng(tx * I + 25), CSng(ty))


            Next

            If Sel_GR <> -1 Then
                .DrawString("Selected", Fonte, Brush_R, 5, 0)
                .DrawString("group", Fonte, Brush_R, 5, 10)
                .FillRectangle(Brush:=Brush(Sel_GR), x:=10, y:=30, Width:=30, Height:=15)
            End If

            ' Labels 4 down to 1 match the Al index shown in each row.
            For J = 1 To 4

                tx = CInt(X0 + 0)
                ty = CInt(Y0 / 5 * (J - 1))

                TChr = CInt(Chr_Lim(Num_CH) * Ech - 5)

                Hth = CInt(Y0 / 5 - 5)

                .DrawString(CStr(5 - J), Fonte, Brush_B, CSng(tx - 15), CSng(ty))

            Next

            ' One set of hit bounds per segment, that is one fewer than the number of boundaries.
            ReDim P_Pt(4, UBound(ISeg.LV(Act_Chr).a) - 1, 3)

            For I = 0 To UBound(ISeg.LV(Act_Chr).a) - 1

                tx = CInt(X0 + ISeg.LV(Act_Chr).a(I).Pos * Ech)
                TChr = CInt((ISeg.LV(Act_Chr).a(I + 1).Pos - ISeg.LV(Act_Chr).a(I).Pos) * Ech)

                For J = 1 To 4

                    ty = CInt(Y0 / 5 * (J - 1))

                    Hth = CInt(Y0 / 5 - 5)

                    P_Pt(5 - J, I, 0) = tx
                    P_Pt(5 - J, I, 1) = tx + TChr
                    P_Pt(5 - J, I, 2) = ty
                    P_Pt(5 - J, I, 3) = ty + Hth


                    ' -1 marks an unassigned box, drawn as an outline; any other value is used as
                    ' the allele group index into Brush.
                    If ISeg.LV(Act_Chr).a(I).Al(5 - J) = -1 Then

                        .DrawRectangle(Pincel, tx, ty, TChr, Hth)

                    Else

                        .FillRectangle(Brush:=Brush(CByte(ISeg.LV(Act_Chr).a(I).Al(5 - J))), x:=tx, y:=ty, Width:=TChr, Height:=Hth)

                    End If


                Next


            Next

            Pincel = New Pen(Color.Blue, 3)


            ' Markers are only drawn for data files whose name starts with a fixed prefix; one
            ' circle per row at the CM offset of the current chromosome.
            If Strings.Left(Fich1, 4) = "Musa" Then

                For J = 1 To 4

                    XError = CInt(X0 + CM(VNChr) * Ech)
                    tx = CInt(X0 + 0)
                    ty = CInt(Y0 / 5 * (J - 1))

                    TChr = CInt(Chr_Lim(Num_CH) * Ech - 5)

                    Hth = CInt(Y0 / 5 - 5)


                    .DrawEllipse(Pincel, XError, ty + 2, 10, 10)
                    .FillEllipse(Brushes.Yellow, XError, ty + 2, 10, 10)

                Next

            End If

        End With

    End Sub

#End Region
	

    ''' <summary>
    ''' Opens a segmentation file for the current unit. On success it becomes the current file, so
    ''' saving back to it is enabled, and both views are redrawn.
    ''' </summary>
    Private Sub Seg_Open_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Seg_Open.Click

        Dim FExt1 As String
        Dim NumFich As Integer

        FExt1 = ""

        Chx_FichInit(Fich_Opt)

        Fich_Opt.Filters = "Chromosome segmentation file |*.Chr_Seg"
        Fich_Opt.DialogTitle = "Choose Segmentation file to load for " & ISeg.Name & "..."


        Chx_Fichier(Fich_Opt, NumFich)

        If NumFich Then Exit Sub

        F_Seg = Fich_Opt.FileName

        NOMFICHIER(F_Seg, R_Seg, F_Seg, FExt1)

        FSeg_Read(NumFich)

        If NumFich Then Exit Sub

        Clear_All.Enabled = True
        Seg_New.Enabled = True

        Model_File.Text = F_Seg


        DrawG()

        DrawCHR()

    End Sub

    ''' <summary>
    ''' Asks for a new segmentation file, proposing the unit's name, and saves the current
    ''' segmentation into it. A successful save makes it the current file.
    ''' </summary>
    Private Sub Seg_New_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Seg_New.Click


        Dim NumFich As Integer


        Dim FExt3 As String


        NumFich = 0
        FExt3 = ""


        Chx_FichInit(Fich_Opt)

        Fich_Opt.Filters = "Chromosome segmentation file |*.Chr_Seg"
        Fich_Opt.DialogTitle = "Choose Segmentation file to create for " & ISeg.Name & "..."

        Fich_Opt.InitDir = R_Seg
        Fich_Opt.FileName = ISeg.Name
        Fich_Opt.RequireExt = "Chr_Seg"
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True

        Chx_Fichier(Fich_Opt, NumFich)

        If NumFich Then Exit Sub

        F_Seg = Fich_Opt.FileName

        NOMFICHIER(F_Seg, R_Seg, F_Seg, FExt3)

        FSeg_Save(NumFich)

        If NumFich = 0 Then Clear_All.Enabled = True


    End Sub

    Private Sub Clear_All_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Clear_All.Click

        ' Reuses the unit-change handler, which offers to save and then resets every chromosome to
        ' one unassigned segment.
        Units_SelectedIndexChanged(Me, New System.EventArgs)

    End Sub

    Private Sub W_KB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles W_KB.CheckedChanged

        ' Window mode changes are ignored while a file is loading; otherwise the size resets to 50
        ' in the new unit and the data are regrouped.
        If Init Then Exit Sub

        W_Size.Text = 50

        Group_Data()
        DrawG()

    End Sub

    Private Sub W_Size_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles W_Size.Enter

        ' Selects the whole text so typing replaces it.
        W_Size.SelectionStart = 0
        W_Size.SelectionLength = CInt(W_Size.MaxLength)

    End Sub

    Private Sub W_Size_KeyPress(sender As Object, eventArgs As KeyPressEventArgs) Handles W_Size.KeyPress

        '--- traitement de la saisie uniquement numérique
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        ' Enter applies the size at once by running the validation, which regroups and redraws.
        If KeyAscii = 13 Then W_Size_Validating(Me, New System.ComponentModel.CancelEventArgs())

        ' Only digits and Backspace get through. Any other key, Enter included, is set to 0 and
        ' marked handled, so nothing is inserted.
        If KeyAscii < 48 Or KeyAscii > 57 Then

            If KeyAscii = 8 Then

            Else
                KeyAscii = 0

            End If


        End If

        If KeyAscii <> 0 Then W_Size.Focus()

        eventArgs.KeyChar = Strings.Chr(KeyAscii)

        If KeyAscii = 0 Then eventArgs.Handled = True


    End Sub

    Private Sub W_Size_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles W_Size.Validating

        ' Sizes below 1, or an empty box, become 1, so Group_Data always has at least one site or
        ' position per window.
        If Val(W_Size.Text) < 1 Then

            W_Size.Text = 1

        End If

        Group_Data()

        DrawG()

    End Sub

    Private Sub W_Step_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles W_Step.SelectedIndexChanged

        ' Ignored during loading; otherwise the new overlap regroups the data.
        If Init Then Exit Sub

        Group_Data()
        DrawG()

    End Sub

	Private Sub DM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DN.CheckedChanged

        ' Toggles the count series and the right axis.
        DrawG()

    End Sub

    Private Sub HS1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HS1.ValueChanged

        ' Shows the new marker size, for example "Mk Sz=5", and redraws with it.
        Label3.Text = "Mk Sz=" & HS1.Value
        DrawG()

    End Sub

    Private Sub Series_View_Click(sender As Object, e As EventArgs) Handles Series_View.Click

        ' Shows or hides the list of series check boxes.
        If Not Series_ListView.Visible Then
            Series_ListView.Visible = True

        Else
            Series_ListView.Visible = False


        End If

    End Sub


    Private Sub Series_ListView_Click(sender As Object, e As EventArgs) Handles Series_ListView.ItemChecked

        Dim I As ListViewItem

        For Each I In Series_ListView.Items

            If IsNothing(I) = False Then

                If I.Checked <> Ser_Vis(I.Index + 1) Then

                    Ser_Vis(I.Index + 1) = I.Checked

                    DrawG()

                End If


            End If


        Next

    End Sub

End Class
