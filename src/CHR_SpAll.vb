' Loads a tab-separated .SpAl results file and plots allele-group fractions of one chosen unit,
' with one chart area per chromosome. It also keeps user position limits that can be read from and
' written to a .Limits file. Read_SpAll parses the file into RCh (raw sites) or, for the
' concatenated layout, straight into Ch; Group_Data turns RCh into sliding windows in Ch, and
' DrawG draws from Ch. The flags Init and G_Init hold back the control handlers until a file is
' loaded, and OChr and OUn map list positions to chromosome and unit indices. Option Compare Text
' makes every string comparison here case-insensitive, name sorting included.
Option Compare Text

Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization

Friend Class CHR_SpAll
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' True until a file has been read without error; while True, activating the form opens the
    ''' file chooser, and the W_KB and W_Step handlers return at once.
    ''' </summary>
    Private Init As Boolean = True
    Private Di As Boolean
    ''' <summary>
    ''' Result code filled by Limits_Save when the plain Save menu item is used.
    ''' </summary>
    Private Retour As Integer
    ''' <summary>
    ''' Folder and name of the loaded .SpAl file; Repert2 and Fich2 are those of the identifier
    ''' file, whose chooser starts in Repert1 after a load.
    ''' </summary>
    Private Repert1 As String
    Private Repert2 As String
    Private Fich1 As String
    Private Fich2 As String
    ''' <summary>
    ''' Unit column names from the #CHROM line, passed to Lect_DonC_New so identifiers can be
    ''' matched to units.
    ''' </summary>
    Private NIind_Name() As String
    ''' <summary>
    ''' Values of one unit at one site or window. In the per-group layout Nb holds counts for groups
    ''' 0 to UNbAl, Ef their sum, V the fraction Nb/Ef of each group and SV the sum of those
    ''' fractions (1 when Ef is above 0, else 0); in the concatenated layout only N, the group
    ''' number, and V(0) are filled.
    ''' </summary>
    Public Structure Va
        Public N As UShort '' Number of valable SNP
        Public Nb() As UShort '' Number of valable SNP by acc
        Public V() As Single '' SP-ALL result
        Public SV As Single '' Sum of All V
        Public Ef As UShort '' Number of val SNP
        Public NbC(,) As Byte
        Public EfC() As Byte
    End Structure

    ''' <summary>
    ''' One site or window. In kb mode PD and PF are the window's first and last positions; in SNP
    ''' mode ND and NF are its first and last site numbers while PD and PF follow the positions of
    ''' its sites. For a raw site PD and PF both hold its position. NP counts the sites added; DrawG
    ''' skips entries whose NP is 0. V is indexed by unit from 1.
    ''' </summary>
    Public Structure ChrW
        Public PD As Long '' Position
        Public PF As Long '' Last Position
        Public NP As UShort '' Number of SNP
        Public ND As UShort
        Public NF As UShort
        Public V() As Va '' Chrommosomes data
    End Structure
    ''' <summary>
    ''' W is used from index 1; element 0 is allocated but never filled.
    ''' </summary>
    Public Structure Chr
        Public N As String '' Name of Chr
        Public W() As ChrW '' Group of data by windows
    End Structure
    ''' <summary>
    ''' Raw per-site data, one W entry per data line, filled only for the per-group layout and
    ''' turned into windows by Group_Data.
    ''' </summary>
    Private RCh() As Chr
    Private NB_Site As Long
    ''' <summary>
    ''' Data DrawG plots: windows built by Group_Data, or the raw sites themselves in the
    ''' concatenated layout.
    ''' </summary>
    Private Ch() As Chr
    Private NChr As Integer
    Private NbChr As Integer
    Private Cur_Chr As String
    Private N_Chr As String
    ''' <summary>
    ''' 1-based position of the chosen unit in the Units list; DrawG maps it through OUn to a unit
    ''' index and restores it before returning.
    ''' </summary>
    Public Act_Acc As Integer
    ''' <summary>
    ''' Data index of the chosen chromosome, or 0 when "All" is chosen.
    ''' </summary>
    Public Act_Chr As Integer
    ''' <summary>
    ''' Largest position over all chromosomes, later raised by 1 % to give the x-axis end.
    ''' </summary>
    Private MaxPos As Long
    ''' <summary>
    ''' Power of ten dividing every position shown on the x axis, so the axis spans at most about
    ''' 100 units.
    ''' </summary>
    Private Fc As Long
    Public UName() As String
    Public UNameAl() As String
    ''' <summary>
    ''' Colour number of each allele group, read from the column header and passed to Couleurs.
    ''' </summary>
    Private CAl() As Byte
    Public UNb As Integer
    Public UNbAl As Integer
    Private But As ToolStripMenuItem
    ''' <summary>
    ''' End of each chromosome divided by Fc; Limits_Read appends it as the last limit of that
    ''' chromosome.
    ''' </summary>
    Private Chr_Lim() As Single
    Private W_Type As String
    ''' <summary>
    ''' Window length, in sites in SNP mode or in bases in kb mode.
    ''' </summary>
    Private W_Len As Long
    ''' <summary>
    ''' Distance between the starts of consecutive windows.
    ''' </summary>
    Private W_S As Long
    ''' <summary>
    ''' Largest N of any window, used as the right-axis maximum.
    ''' </summary>
    Private Mx_DN As Integer
    ''' <summary>
    ''' All "##" header lines of the file joined by line breaks, shown by Info_Stats.
    ''' </summary>
    Private A_Param As String
    ''' <summary>
    ''' False while Read_SpAll runs; DrawG sets it True, and the Chroms and Units handlers only act
    ''' once it is True.
    ''' </summary>
    Private G_Init As Boolean
    ''' <summary>
    ''' OChr(k) is the data index of the k-th chromosome in name order, with OChr(0) left at 0 for
    ''' "All"; OUn(k) is the unit index for list position k.
    ''' </summary>
    Private OChr() As Short
    Private OUn() As Short
    Private IFI As Ifiant = New Ifiant
    Private Index_Ident As Short
    ''' <summary>
    ''' Per chromosome and unit, the number of sites holding data, shown in the chromosome titles.
    ''' </summary>
    Private NbD(,) As Long
    ''' <summary>
    ''' Zoom factor taken from the zoom menu item's Tag; 0 or 1 means no zoom.
    ''' </summary>
    Private F_Zoom As Byte
    ''' <summary>
    ''' True when each value holds a group number and one allele pair instead of per-group counts.
    ''' </summary>
    Private FConcat As Boolean
    ''' <summary>
    ''' Folder and name of the current limits file; both are cleared at each load.
    ''' </summary>
    Private R_Lim As String
    Private F_Lim As String
    ''' <summary>
    ''' Companion limits window, recreated at each load and shown only while one chromosome is
    ''' chosen.
    ''' </summary>
    Private Limits As CHR_SpAll_Opt
    Public Val_Changed As Boolean
    ''' <summary>
    ''' Visibility of each allele group, from index 1; entry 0 stays False, so group 0 is never
    ''' plotted.
    ''' </summary>
    Private Ser_Vis() As Boolean

    ''' <summary>
    ''' Rebuilds the whole chart from Ch for the unit at list position Act_Acc. It lays out one
    ''' chart area and title per chromosome in name order, then adds to each drawn chromosome a
    ''' point series per allele group, an optional count series on the right axis, reference lines
    ''' and red limit lines. Read_SpAll, and for the per-group layout also Group_Data, must have
    ''' filled Ch, OChr, OUn and ISpAll.LV before it runs.
    ''' </summary>
    Public Sub DrawG()
        ' While a list is still empty or being refilled nothing is drawn.
        If Units.SelectedIndex = -1 Then Exit Sub
        If Chroms.SelectedIndex = -1 Then Exit Sub

        On Error GoTo 0
        Dim i As Integer, j As Integer, L As Integer
        Dim CP As SByte()
        Dim Chr_Dep As Single
        Dim VX As Single
        Dim Vy As Single, Vz As Single
        Dim MK As Short = HS1.Value
        Dim Act_Acc2 As Short

        Chart1.Titles.Clear()

        ' Act_Acc holds the unit index for the rest of the routine and gets its list position back
        ' at the end, so callers keep working with positions.
        Act_Acc2 = Act_Acc
        Act_Acc = OUn(Act_Acc)
        ' The unit title is Titles(0), so chromosome titles take indices 1 to NbChr and the two
        ' footer titles follow them.
        Chart1.Titles.Add(UName(Act_Acc))
        Chart1.Titles(0).IsDockedInsideChartArea = True
        Chart1.Titles(0).DockingOffset = -3
        ' Marks the chart as drawn, which lets the Chroms and Units handlers redraw from now on.
        G_Init = True
        Dim SName As String = ""

        With Chart1
            .ChartAreas.Clear()
            ' Areas are named after chromosomes, so names must be distinct; every area starts
            ' hidden and only the ones chosen below are shown.
            For i = 1 To NbChr
                NChr = OChr(i)
                .ChartAreas.Add(Ch(NChr).N)
                .ChartAreas(Ch(NChr).N).Visible = False
                ' The stacked line layout leaves each plot 75 % of its strip's height, the other
                ' layouts 90 %.
                If CT_Line.Checked Then
                    .ChartAreas(Ch(NChr).N).InnerPlotPosition.X = 2
                    .ChartAreas(Ch(NChr).N).InnerPlotPosition.Y = 0
                    .ChartAreas(Ch(NChr).N).InnerPlotPosition.Width = 95
                    .ChartAreas(Ch(NChr).N).InnerPlotPosition.Height = 75
                Else
                    .ChartAreas(Ch(NChr).N).InnerPlotPosition.X = 4
                    .ChartAreas(Ch(NChr).N).InnerPlotPosition.Y = 0
                    .ChartAreas(Ch(NChr).N).InnerPlotPosition.Width = 92
                    .ChartAreas(Ch(NChr).N).InnerPlotPosition.Height = 90
                End If
                .ChartAreas(Ch(NChr).N).AxisX.IsLabelAutoFit = True
                .ChartAreas(Ch(NChr).N).AxisY.IsLabelAutoFit = True
                .ChartAreas(Ch(NChr).N).AxisY2.IsLabelAutoFit = True

                .ChartAreas(Ch(NChr).N).AxisX.LabelAutoFitMaxFontSize = 10
                .ChartAreas(Ch(NChr).N).AxisX.LabelAutoFitMinFontSize = 5
                .ChartAreas(Ch(NChr).N).AxisY.LabelAutoFitMaxFontSize = 10
                .ChartAreas(Ch(NChr).N).AxisY.LabelAutoFitMinFontSize = 5
                .ChartAreas(Ch(NChr).N).AxisY2.LabelAutoFitMaxFontSize = 10
                .ChartAreas(Ch(NChr).N).AxisY2.LabelAutoFitMinFontSize = 5
                ' The stacked all-chromosome view shows the bare name. Otherwise the title adds
                ' the sites with data for the unit over all sites, counted in Ch for the
                ' concatenated layout and in RCh otherwise, since Ch then holds windows.
                If Act_Chr = 0 And CT_Line.Checked Then
                    .Titles.Add(Ch(NChr).N)
                Else
                    If FConcat Then
                        .Titles.Add(Ch(NChr).N & " (" & FormatNumber(NbD(NChr, Act_Acc), 0, , , TriState.True) & "/" & FormatNumber(UBound(Ch(NChr).W), 0, , , TriState.True) & " Sites)")
                    Else
                        .Titles.Add(Ch(NChr).N & " (" & FormatNumber(NbD(NChr, Act_Acc), 0, , , TriState.True) & "/" & FormatNumber(UBound(RCh(NChr).W), 0, , , TriState.True) & " Sites)")
                    End If
                End If
                .Titles(i).DockedToChartArea = Ch(NChr).N
                .Titles(i).Docking = DataVisualization.Charting.Docking.Top
            Next

            ' Share by which overlapping points are pulled apart; it is larger for the
            ' all-chromosome view, where areas are smaller.
            If Act_Chr = 0 Then
                Chr_Dep = 0.02
            Else
                Chr_Dep = 0.01
            End If
            ' CP gives each allele group an offset step centred on zero: UNbAl 4 gives -2, -1, 1,
            ' 2, and UNbAl 3 gives -1, 0, 1, the middle entry keeping its default 0.
            ReDim CP(UNbAl)
            If UNbAl Mod 2 = 0 Then
                For i = 1 To UNbAl / 2
                    CP(i) = -(UNbAl / 2 - (i - 1))
                Next
                For i = UNbAl / 2 + 1 To UNbAl
                    CP(i) = (i - (UNbAl / 2))
                Next
            Else
                For i = 1 To Int(UNbAl / 2)
                    CP(i) = -(Int(UNbAl / 2) - (i - 1))
                Next
                For i = Int(UNbAl / 2) + 2 To UNbAl
                    CP(i) = (i - Int(UNbAl / 2) - 1)
                Next
            End If

            ' In the stacked line layout each area gets a strip 96/NbChr high from 2 down, with
            ' its title on the left: with NbChr 4 the third area starts at 2 + 24 × 2 = 50 and is
            ' 22.5 high. The other layout lets the chart place areas itself.
            If Act_Chr = 0 Then
                For i = 1 To NbChr
                    If CT_Line.Checked Then
                        NChr = OChr(i)
                        .ChartAreas(Ch(NChr).N).Visible = True
                        .Titles(NChr).DockingOffset = -2
                        .Titles(NChr).Docking = DataVisualization.Charting.Docking.Left
                        .Titles(NChr).Alignment = ContentAlignment.MiddleCenter
                        .ChartAreas(Ch(NChr).N).Position.X = 0
                        .ChartAreas(Ch(NChr).N).Position.Y = 2 + 96 / NbChr * (i - 1)
                        .ChartAreas(Ch(NChr).N).Position.Height = 100 / NbChr * 0.9
                        .ChartAreas(Ch(NChr).N).Position.Width = 100
                    Else
                        NChr = OChr(i)
                        .ChartAreas(Ch(NChr).N).Visible = True
                        .Titles(NChr).DockingOffset = -3
                        .Titles(NChr).Alignment = ContentAlignment.BottomLeft
                        .ChartAreas(Ch(NChr).N).Position.Auto = True
                    End If
                Next
            Else
                ' A single chromosome shows only its own area, enlarged to fill the plot.
                .ChartAreas(Ch(Act_Chr).N).Visible = True
                .Titles(Act_Chr).DockingOffset = -8
                .ChartAreas(Ch(Act_Chr).N).InnerPlotPosition.X = 5
                .ChartAreas(Ch(Act_Chr).N).InnerPlotPosition.Y = 0
                .ChartAreas(Ch(Act_Chr).N).InnerPlotPosition.Width = 92
                .ChartAreas(Ch(Act_Chr).N).InnerPlotPosition.Height = 95
            End If

            If G_Init = False Then .ChartAreas(0).Name = Ch(Act_Chr).N '' New Chr for graph
            .Series.Clear()

            ' Only the chosen chromosome, or every one for "All", receives series and axis
            ' settings.
            For i = 1 To NbChr
                NChr = OChr(i)
                If Act_Chr = 0 Or Act_Chr = NChr Then
                    ' Series names join the group name and the chromosome index, so each area has
                    ' its own set.
                    Dim SN(UNbAl) As String

                    For L = 1 To UNbAl
                        SN(L) = UNameAl(L) & "-" & NChr
                    Next

                    For L = 1 To UNbAl
                        .Series.Add(SN(L))
                        .Series(SN(L)).ChartArea = Ch(NChr).N
                        .Series(SN(L)).ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
                        .Series(SN(L)).MarkerStyle = DataVisualization.Charting.MarkerStyle.Star4
                        .Series(SN(L)).MarkerColor = Couleurs(CAl(L))
                        .Series(SN(L)).MarkerSize = MK
                        .Series(SN(L)).Color = Couleurs(CAl(L))
                        .Series(SN(L)).XValueType = DataVisualization.Charting.ChartValueType.Int64
                        .Series(SN(L)).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(SN(L)).YAxisType = DataVisualization.Charting.AxisType.Primary
                        ' Group series stay out of the legend; one custom legend item per group is
                        ' added below instead, so each group appears once.
                        .Series(SN(L)).IsVisibleInLegend = False
                    Next

                    ' Black crosses show N, the number of sites with data, on the right axis; only
                    ' the chosen chromosome's series, or chromosome 1's for "All", appears in the
                    ' legend.
                    If DN.Checked = True Then
                        SName = "NB-" & NChr
                        .Series.Add(SName)
                        .Series(SName).ChartArea = Ch(NChr).N
                        .Series(SName).ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
                        .Series(SName).MarkerStyle = DataVisualization.Charting.MarkerStyle.Cross
                        .Series(SName).MarkerSize = MK
                        .Series(SName).XValueType = DataVisualization.Charting.ChartValueType.Int64
                        .Series(SName).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(SName).Color = Color.Black
                        .Series(SName).YAxisType = DataVisualization.Charting.AxisType.Secondary
                        .Series(SName).IsVisibleInLegend = False
                        If Act_Chr = NChr Or (Act_Chr = 0 And NChr = 1) Then
                            .Series(SName).LegendText = "NB (R.Axis)"
                            .Series(SName).IsVisibleInLegend = True
                        End If
                    End If

                    Dim PS As Integer
                    PS = UBound(Ch(NChr).W)
                    ' Entries with NP 0, such as empty windows or the spare slot, are not plotted.
                    For j = 1 To PS
                        If Ch(NChr).W(j).NP > 0 Then
                            VX = (Ch(NChr).W(j).PD + Ch(NChr).W(j).PF) / (Fc * 2)

                            ' Concatenated layout: each site sits at its position in the series of
                            ' its group N, at height A/(A+B) shifted by Chr_Dep × CP(N). With
                            ' Chr_Dep 0.02 and CP -1, 0.75 becomes 0.73. Sites with fraction 0 or
                            ' no group are left out.
                            If FConcat Then
                                VX = Ch(NChr).W(j).PD / Fc
                                L = Ch(NChr).W(j).V(Act_Acc).N
                                Vy = Ch(NChr).W(j).V(Act_Acc).V(0)
                                If Vy > 0 Then
                                    Vy += Chr_Dep * CP(L)
                                    If Ser_Vis(L) Then .Series(SN(L)).Points.AddXY(CDbl(VX), CDbl(Vy))
                                End If
                            Else
                                ' Per-group layout: the point sits at the window centre and shows
                                ' the fractions of groups 1 and 2 only. When they are within 0.02
                                ' of each other they are spread apart proportionally: 0.5 and 0.51
                                ' with Chr_Dep 0.02 become 0.49 and 0.5202.
                                VX = (Ch(NChr).W(j).PD + Ch(NChr).W(j).PF) / (Fc * 2)
                                Vy = Ch(NChr).W(j).V(Act_Acc).V(1)
                                Vz = Ch(NChr).W(j).V(Act_Acc).V(2)
                                If Math.Abs(Vy - Vz) < 0.02 Then
                                    Vy = Vy * (1 - Chr_Dep)
                                    Vz = Vz * (1 + Chr_Dep)
                                End If
                                If Ser_Vis(1) Then .Series(SN(1)).Points.AddXY(CDbl(VX), CDbl(Vy))
                                If Ser_Vis(2) Then .Series(SN(2)).Points.AddXY(CDbl(VX), CDbl(Vz))
                            End If

                            If DN.Checked = True Then
                                Vy = Ch(NChr).W(j).V(Act_Acc).N
                                .Series(SName).Points.AddXY(CDbl(VX), CDbl(Vy))
                            End If
                        End If
                    Next
                    ' Every area spans 0 to the largest position of all chromosomes, so
                    ' chromosomes line up under each other.
                    .ChartAreas(Ch(NChr).N).AxisX.Minimum = 0
                    .ChartAreas(Ch(NChr).N).AxisX.Maximum = MaxPos / Fc
                    .ChartAreas(Ch(NChr).N).AxisX.RoundAxisValues()
                    .ChartAreas(Ch(NChr).N).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount

                    .ChartAreas(Ch(NChr).N).AxisX.MajorGrid.Enabled = False
                    ' In the stacked view only the bottom area keeps its x labels.
                    If CT_Line.Checked Then
                        If Act_Chr = 0 Then
                            If i = NbChr Then
                                .ChartAreas(Ch(NChr).N).AxisX.LabelStyle.Enabled = True
                            Else
                                .ChartAreas(Ch(NChr).N).AxisX.LabelStyle.Enabled = False
                            End If
                        Else
                            .ChartAreas(Ch(NChr).N).AxisX.LabelStyle.Enabled = True
                        End If
                    Else
                        .ChartAreas(Ch(NChr).N).AxisX.LabelStyle.Enabled = True
                    End If
                    .ChartAreas(Ch(NChr).N).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
                    .ChartAreas(Ch(NChr).N).AxisX.MinorTickMark.Enabled = True
                    .ChartAreas(Ch(NChr).N).AxisX.MinorTickMark.Size = 0.3

                    .ChartAreas(Ch(NChr).N).AxisX.LabelStyle.Angle = 0

                    .ChartAreas(Ch(NChr).N).AxisY.MajorGrid.Enabled = False
                    ' Fractions run 0 to 1; the extra 0.1 leaves room above the top line.
                    .ChartAreas(Ch(NChr).N).AxisY.Minimum = 0 - 0
                    .ChartAreas(Ch(NChr).N).AxisY.Maximum = 1.1

                    If CT_Line.Checked Then
                        .ChartAreas(Ch(NChr).N).AxisY.Interval = 1
                    Else
                        .ChartAreas(Ch(NChr).N).AxisY.Interval = 0.5
                    End If
                    .ChartAreas(Ch(NChr).N).AxisY.LabelStyle.Angle = 0
                    .ChartAreas(Ch(NChr).N).AxisY.MajorTickMark.TickMarkStyle = DataVisualization.Charting.TickMarkStyle.None
                    '******************************************************************

                    Dim MyStripLine5 As New DataVisualization.Charting.StripLine

                    ' With Interval 0 each strip line is drawn once at its IntervalOffset, so
                    ' these give thin horizontal reference lines at 0.5, 0.33, 0.66, 0.75 and 1;
                    ' the lines at 0.5 and 1 are hatched.
                    With MyStripLine5
                        .Interval = 0
                        .IntervalOffset = 0.5
                        .StripWidth = 0.002
                        .BorderWidth = 0
                        .BackHatchStyle = DataVisualization.Charting.ChartHatchStyle.Cross
                        .BackSecondaryColor = Color.White
                        .BackColor = Color.LightGray
                    End With
                    .ChartAreas(Ch(NChr).N).AxisY.StripLines.Add(MyStripLine5)

                    Dim MyStripLine1 As New DataVisualization.Charting.StripLine

                    With MyStripLine1
                        .Interval = 0
                        .IntervalOffset = 0.33
                        .StripWidth = 0.002
                        .BorderWidth = 0
                        .BackColor = Color.LightGray
                    End With
                    .ChartAreas(Ch(NChr).N).AxisY.StripLines.Add(MyStripLine1)

                    Dim MyStripLine2 As New DataVisualization.Charting.StripLine

                    With MyStripLine2
                        .Interval = 0
                        .IntervalOffset = 0.66
                        .StripWidth = 0.002
                        .BorderWidth = 0
                        .BackColor = Color.LightGray
                    End With
                    .ChartAreas(Ch(NChr).N).AxisY.StripLines.Add(MyStripLine2)

                    Dim MyStripLine3 As New DataVisualization.Charting.StripLine

                    With MyStripLine3
                        .Interval = 0
                        .IntervalOffset = 0.75
                        .StripWidth = 0.002
                        .BorderWidth = 0
                        .BackColor = Color.LightGray
                    End With
                    .ChartAreas(Ch(NChr).N).AxisY.StripLines.Add(MyStripLine3)

                    Dim MyStripLine4 As New DataVisualization.Charting.StripLine

                    With MyStripLine4
                        .Interval = 0
                        .IntervalOffset = 1
                        .StripWidth = 0.002
                        .BorderWidth = 0
                        .BackHatchStyle = DataVisualization.Charting.ChartHatchStyle.Cross
                        .BackSecondaryColor = Color.White
                        .BackColor = Color.LightGray
                    End With
                    .ChartAreas(Ch(NChr).N).AxisY.StripLines.Add(MyStripLine4)

                    '******************************************************************

                    Dim DP(UBound(ISpAll.LV(NChr).a)) As DataVisualization.Charting.StripLine
                    ' LV(NChr).a holds the chromosome start at 0, then user limits, then the
                    ' chromosome end. Red vertical lines appear only when at least one user limit
                    ' exists (more than two entries), and then for every entry from 1, the end
                    ' included.
                    If UBound(ISpAll.LV(NChr).a) > 1 Then
                        For L = 1 To UBound(ISpAll.LV(NChr).a)
                            DP(L) = New DataVisualization.Charting.StripLine()
                            With DP(L)
                                .Interval = 0
                                .IntervalOffset = ISpAll.LV(NChr).a(L).Pos
                                .StripWidth = 0.002
                                .BorderWidth = 0
                                .BackColor = Color.Red
                            End With
                            .ChartAreas(Ch(NChr).N).AxisX.StripLines.Add(DP(L))

                        Next
                    End If

                    ' Zoom applies only to a single chromosome: the view shows the first 1/F_Zoom
                    ' of the axis, so an axis end of 80 with F_Zoom 5 shows 0 to 16, and a
                    ' scrollbar reaches the rest. The y axis then starts a little below 0 so
                    ' points at 0 stay visible.
                    If Act_Chr > 0 And F_Zoom > 1 Then
                        .ChartAreas(Ch(NChr).N).AxisX.ScaleView.Zoom(0, Math.Round(MaxPos / Fc / F_Zoom, 0), DateTimeIntervalType.Number)

                        .ChartAreas(Ch(NChr).N).AxisX.ScrollBar.Enabled = True
                        .ChartAreas(Ch(NChr).N).AxisX.ScaleView.SmallScrollSize = 1 / F_Zoom
                        .ChartAreas(Ch(NChr).N).AxisX.RoundAxisValues()

                        .ChartAreas(Ch(NChr).N).AxisY.Minimum = 0 - 0.05
                        .ChartAreas(Ch(NChr).N).AxisY.IsStartedFromZero = True
                        .ChartAreas(Ch(NChr).N).AxisY.Crossing = 0
                    End If

                    ' The right axis runs 0 to Mx_DN with one interval at half of it, so Mx_DN 40
                    ' gives labels at 0, 20 and 40.
                    If DN.Checked = True Then
                        .ChartAreas(Ch(NChr).N).AxisY2.Minimum = 0 - 0
                        .ChartAreas(Ch(NChr).N).AxisY2.Maximum = Mx_DN

                        .ChartAreas(Ch(NChr).N).AxisY2.Interval = Math.Round(Mx_DN / 2, 0)
                        .ChartAreas(Ch(NChr).N).AxisY2.MajorGrid.Enabled = False

                        .ChartAreas(Ch(NChr).N).AxisY2.LabelStyle.Angle = 0
                    End If
                End If
            Next

            ' One legend row under all areas, not tied to any of them.
            .Legends(0).TextWrapThreshold = 0
            .Legends(0).Alignment = StringAlignment.Center
            .Legends(0).Docking = DataVisualization.Charting.Docking.Bottom
            .Legends(0).LegendStyle = DataVisualization.Charting.LegendStyle.Row
            .Legends(0).IsDockedInsideChartArea = False
            .Legends(0).DockedToChartArea = Nothing
            .Legends(0).AutoFitMinFontSize = 8
            .Legends(0).Position.X = 2
            .Legends(0).Position.Y = 98

            .Legends(0).CustomItems.Clear()
            For i = 1 To UNbAl '' Legend add element
                .Legends(0).CustomItems.Add(Couleurs(CAl(i)), UNameAl(i))
            Next

            ' Footer title giving the x scale, such as "Position * 10,000,000".
            .Titles.Add("Position * " & FormatNumber(Fc, 0, , , TriState.True))
            .Titles(NbChr + 1).IsDockedInsideChartArea = False
            .Titles(NbChr + 1).Position.X = 2
            .Titles(NbChr + 1).Position.Y = 99
            .Titles(NbChr + 1).Alignment = ContentAlignment.MiddleLeft
            ' W_Len is in bases in kb mode, so it is shown divided by 1000.
            If W_KB.Checked Then
                .Titles.Add("Window size = " & Format(W_Len / 1000, "N0") & " kB")
            Else
                .Titles.Add("Window size = " & Format(W_Len, "N0") & " SNP")
            End If
            .Titles(NbChr + 2).IsDockedInsideChartArea = False
            .Titles(NbChr + 2).Position.X = 0
            .Titles(NbChr + 2).Position.Y = 0
            .Titles(NbChr + 2).Alignment = ContentAlignment.TopLeft

        End With

        ' Gives the caller back the list position it set.
        Act_Acc = Act_Acc2
    End Sub

    ''' <summary>
    ''' Builds Ch from RCh for the per-group layout. With one-site SNP windows each site is copied
    ''' into its own window. Otherwise windows of W_Len positions (kb mode) or W_Len sites (SNP
    ''' mode) start every W_S, and each site's counts go to the window it reaches and to the NPF
    ''' windows after it. Fractions V are then recomputed from the summed counts and Mx_DN is set.
    ''' It must run after Read_SpAll and again whenever a window setting changes, before DrawG.
    ''' </summary>
    Private Sub Group_Data()
        Dim i As Integer, j As Integer, k As Integer, L As Integer, M As Integer, N As Integer, U As Integer
        Dim PS As Integer
        Dim PP As Int64
        Dim PP2 As Long, PP3 As Long
        Dim Y1 As Integer
        Dim NIND As UShort

        On Error GoTo 0

        ReDim Ch(NbChr)
        ' W_Size holds kilobases in kb mode, hence the × 1000: 50 becomes 50,000 bases.
        W_Len = CInt(W_Size.Text)
        If W_KB.Checked Then W_Len = W_Len * 1000
        ' W_Step is the overlap in percent, so the step is the part not shared: 50,000 with 10 %
        ' overlap gives 45,000.
        W_S = W_Len * (100 - CInt(W_Step.Text)) / 100
        ' A step that rounds to 0 (1 site at 50 % overlap) advances by one site.
        If W_S < 1 Then W_S = 1

        Dim NPF As Integer
        ' NPF is the number of later windows each site is added to as well: W_Len/W_S of 2 (50 %
        ' overlap) gives Round(2.49) - 1 = 1, 0 % gives 0, and 90 % gives 9.
        NPF = (Math.Round(W_Len / W_S + 0.49, 0) - 1)

        ' Mx_DN is the largest N of all chromosomes. DrawG uses it as the right-axis maximum for
        ' every chromosome.
        Mx_DN = 0
        ' One site per window: windows mirror RCh, so counts are copied, not grouped.
        If W_SNP.Checked And W_Len = 1 Then
            For i = 1 To NbChr
                Ch(i).N = RCh(i).N
                PS = UBound(RCh(i).W)
                ' One slot past the last site is allocated and left empty with NP 0, which DrawG
                ' skips.
                ReDim Ch(i).W(PS + 1)

                For j = 1 To PS
                    With Ch(i).W(j)
                        ' New entries start at zero, so these += act as plain copies.
                        .NP += RCh(i).W(j).NP
                        ReDim Ch(i).W(j).V(UNb)
                        .PD = RCh(i).W(j).PD
                        .PF = RCh(i).W(j).PF

                        For k = 1 To UNb
                            With .V(k)
                                ReDim .Nb(UNbAl)
                                ReDim .V(UNbAl)
                                .Ef += RCh(i).W(j).V(k).Ef
                                .N += RCh(i).W(j).V(k).N
                                For L = 0 To UNbAl
                                    .Nb(L) += RCh(i).W(j).V(k).Nb(L)
                                Next
                            End With
                        Next
                    End With
                Next
                With Ch(i)
                    For j = 1 To PS
                        With .W(j)
                            For k = 1 To UNb

                                With .V(k)
                                    .SV = 0
                                    ' With no counts (Ef 0) every fraction is 0; otherwise V(L) =
                                    ' Nb(L)/Ef, so counts 5, 3 and 2 give 0.5, 0.3, 0.2 and SV 1.
                                    If .Ef = 0 Then
                                        For L = 0 To UNbAl
                                            .V(L) = 0
                                            .SV += .V(L)
                                        Next
                                    Else
                                        For L = 0 To UNbAl
                                            .V(L) = .Nb(L) / .Ef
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

        Else

            For i = 1 To NbChr
                Ch(i).N = RCh(i).N
                PS = UBound(RCh(i).W)
                N = PS
                PP2 = RCh(i).W(PS - 1).PF
                If W_KB.Checked Then
                    ' In kb mode the window count comes from the last position when that needs
                    ' more windows than there are sites. Windows start every W_S. Example: position
                    ' 30,000,000 with W_S 50,000 gives Ceiling(600.5) = 601, plus NPF.
                    If PP2 / W_S > PS Then PS = Math.Ceiling(PP2 / W_S + 0.5)
                Else
                    ' In SNP mode the count comes from the number of sites. Example: 1,000 sites
                    ' with W_S 50 give Ceiling(20.5) = 21, plus NPF.
                    PS = Math.Ceiling(PS / W_S + 0.5)
                End If
                ' The NPF spare windows at the end receive the copies from the last sites.
                PS += NPF
                ReDim Ch(i).W(PS)

                PP2 = 0
                PP = 0
                ' Lays out empty windows; in kb mode each covers W_Len positions from PD and the
                ' next start is taken from this one plus W_S.
                For j = 1 To PS
                    With Ch(i).W(j)
                        ReDim Ch(i).W(j).V(UNb)
                        If W_KB.Checked Then
                            .PD = PP2 + 1
                            .PF = .PD + W_Len - 1
                            PP2 = .PD + W_S
                        Else
                            ' SNP mode: ND to NF are site numbers, so W_Len 50 with W_S 25 gives
                            ' sites 1-50, 26-75, 51-100.
                            .ND = PP + 1
                            .NF = .ND + W_Len - 1
                            PP = .ND + W_S - 1
                        End If

                        .NP = 0
                        For k = 1 To UNb
                            With .V(k)
                                ReDim .Nb(UNbAl)
                                ReDim .V(UNbAl)
                                .Ef = 0
                            End With
                        Next
                    End With
                Next

                ' L is the current window in kb mode, M in SNP mode; PP3 counts sites read so far.
                L = 1
                M = 1
                PP3 = 0
                For j = 1 To N
                    PP2 = RCh(i).W(j).PD
                    PP3 += 1

                    If W_KB.Checked = True Then
                        Y1 = UBound(Ch(i).W)
                        ' Sites come in file order, so positions must rise within a chromosome: L
                        ' only moves forward, to the first window ending at or after the site, and
                        ' stops at the last window.
                        Do While PP2 > Ch(i).W(L).PF And L < Y1
                            L += 1
                        Loop
                    Else
                        ' Window M's PF follows the latest site; once the site count passes NF, M
                        ' moves to the next window, whose PD and PF start at this site.
                        Ch(i).W(M).PF = PP2
                        If PP3 > Ch(i).W(M).NF Then
                            M += 1
                            Ch(i).W(M).PD = PP2
                            Ch(i).W(M).PF = PP2
                        End If
                    End If

                    ' The site is added to window L (or M) and to the NPF windows after it; in kb
                    ' mode copies past the last window are dropped.
                    For k = 0 To NPF
                        If W_KB.Checked = True Then
                            N = L + k
                            If N > Y1 Then Exit For
                        Else
                            N = M + k
                        End If
                        With Ch(i).W(N)
                            .NP += CUShort(RCh(i).W(j).NP)

                            For U = 1 To UNb
                                With .V(U)
                                    .Ef += CUShort(RCh(i).W(j).V(U).Ef)
                                    .N += CUShort(RCh(i).W(j).V(U).N)
                                    For NIND = 0 To UNbAl
                                        .Nb(NIND) += CUShort(RCh(i).W(j).V(U).Nb(NIND))
                                    Next
                                End With
                            Next
                        End With
                    Next
                Next

                ' Windows after the one reached by the last site are cut off, the spare NPF slots
                ' included.
                If W_KB.Checked = True Then
                    ReDim Preserve Ch(i).W(L)
                Else
                    ReDim Preserve Ch(i).W(M)
                End If

                ' Same fraction step as above, now over summed counts, with Mx_DN taken over every
                ' chromosome.
                With Ch(i)
                    For j = 1 To UBound(Ch(i).W)
                        With .W(j)
                            For k = 1 To UNb
                                With .V(k)
                                    .SV = 0
                                    If .Ef = 0 Then
                                        For L = 0 To UNbAl
                                            .V(L) = 0
                                            .SV += .V(L)
                                        Next
                                    Else
                                        For NIND = 0 To UNbAl
                                            .V(NIND) = .Nb(NIND) / .Ef
                                            .SV += .V(NIND)
                                        Next
                                    End If
                                    If .N > Mx_DN Then Mx_DN = .N
                                End With
                            Next
                        End With
                    Next
                End With
            Next
        End If
    End Sub
    ''' <summary>
    ''' Clicking a plotted point writes its x value, the position divided by Fc, rounded to 2
    ''' decimals, into Val_Lim of the limits window, so a limit can be taken straight from the
    ''' chart.
    ''' </summary>
    Private Sub Chart1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseClick
        Dim hti As HitTestResult = Chart1.HitTest(e.X, e.Y)
        If hti.ChartElementType = ChartElementType.DataPoint Then
            Dim pt As PointF = New PointF(CSng(Chart1.Series(hti.Series.Name).Points(hti.PointIndex).XValue), CSng(Chart1.Series(hti.Series.Name).Points(hti.PointIndex).YValues(0)))

            Limits.Val_Lim.Text = Math.Round(CDbl(pt.X), 2)
        End If
    End Sub
    ''' <summary>
    ''' The check box shows or hides the limits window once it exists.
    ''' </summary>
    Private Sub CB1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB1.CheckedChanged
        If Not IsNothing(Limits) Then
            Limits.Visible = CB1.Checked
        End If
    End Sub
    ''' <summary>
    ''' Maps the list position to a data index through OChr, where "All" at 0 maps to 0. Before the
    ''' first drawing (G_Init False) only Act_Chr is recorded. Afterwards "All" hides the limits
    ''' window and the zoom menu, while a single chromosome sets Annul, Name_Chr and Num_CH and
    ''' calls CHR_SpAll_Opt_Actualize; the chart is then redrawn.
    ''' </summary>
    Private Sub Chroms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chroms.SelectedIndexChanged
        Act_Chr = OChr(Chroms.SelectedIndex)

        If G_Init Then
            Annul = True
            If Act_Chr = 0 Then
                Limits.Visible = False
                CB1.Enabled = False

                If Not G_Init Then Exit Sub
            Else
                Limits.Visible = True
                CB1.Enabled = True
                Name_Chr = Ch(Act_Chr).N
                Num_CH = Act_Chr

                If Not G_Init Then Exit Sub
                Annul = True
                Limits.CHR_SpAll_Opt_Actualize()
            End If

            ' The limits context menu and the zoom menu apply only to a single chromosome.
            ZoomAxX.Checked = False
            If Act_Chr = 0 Then
                Chart1.ContextMenuStrip = Nothing
                ZoomAxX.Enabled = False
            Else
                Chart1.ContextMenuStrip = Menu_Limits
                ZoomAxX.Enabled = True
            End If

            DrawG()
        End If
    End Sub
    Private Sub Units_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Units.SelectedIndexChanged
        ' List positions start at 0, units at 1.
        Act_Acc = Units.SelectedIndex + 1
        If G_Init Then
            DrawG()
        End If
    End Sub
    Private Sub Limits_Read(ByRef Retour As Integer)
        Dim i As Integer, j As Integer, k As Integer
        Dim lK As Integer = FreeFile()

        ' An open failure happens before On Error GoTo L1, so it is raised to the caller.
        FileOpen(lK, R_Lim & "\" & F_Lim, OpenMode.Input, OpenAccess.Default, OpenShare.Default)

        Retour = 1

        On Error GoTo 0

        On Error GoTo L1
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        Dim S As String
        S = LineInput(lK)
        If Microsoft.VisualBasic.Left(S, 24) <> "#TELLAVEL-Div-LimitsFile" Then GoTo L1
        S = LineInput(lK)

        Dim SS() As String
        SS = Split(S, vbTab)

        ' The count field must equal NbChr, or the read fails with 99.
        If SS(0) <> NbChr Then Retour = 99 : GoTo L1
        For j = 1 To NbChr
            S = LineInput(lK)
            SS = Split(S, vbTab)
            ' Names match regardless of case; when no chromosome matches, k ends as NbChr + 1 and
            ' the read fails with 98.
            For k = 1 To NbChr
                If Ch(k).N = SS(0) Then Exit For
            Next
            If k = NbChr + 1 Then Retour = 98 : GoTo L1

            ' Keeps entry 0, the chromosome start, and drops any earlier limits.
            ReDim Preserve ISpAll.LV(k).a(0)
            ISpAll.LV(k).Chr_Name = SS(0)
            ISpAll.LV(k).Chr_Num = k
            ' Fields from 3 on are user limits (0 is the name, 1 the end, 2 the start), and a
            ' field equal to 0 ends them. The end from Chr_Lim is then appended, so fields "chr01,
            ' 45.2, 0, 12.5, 30" give a(1) 12.5, a(2) 30 and a(3) the end.
            For i = 3 To UBound(SS)
                If SS(i) = 0 Then Exit For
                ReDim Preserve ISpAll.LV(k).a(i - 2)
                ISpAll.LV(k).a(i - 2).Pos = SS(i)
            Next
            ReDim Preserve ISpAll.LV(k).a(i - 2)
            ISpAll.LV(k).a(i - 2).Pos = Chr_Lim(k)
        Next
        ' Refreshes the limits window and the chart for the current chromosome.
        Chroms_SelectedIndexChanged(Me, New EventArgs)
        Retour = 0
L1:
        FileClose(lK)

        ' Retour is still 1 when the marker was wrong or any statement raised an error.
        If Retour = 1 Then
            Title = "File error !"
            Msg = "Selected file is not a TELLAVEL-Div limits file" & vbCrLf
            Msg &= "Please select another file..." & vbCrLf
            Msg &= Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
        ElseIf Retour = 98 Then
            Title = "File error !"
            Msg = "Selected file has not the same chromosomes identifiaction" & vbCrLf

            Msg &= "Please select another file..." & vbCrLf
            Msg &= Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
        ElseIf Retour = 99 Then
            Title = "File error !"
            Msg = "Selected file has not the right number of chromosomes" & vbCrLf
            Msg &= "Please select another file..." & vbCrLf
            Msg &= Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
        ElseIf Retour Then
            Title = "File error !"
            Msg = "Selected file is not at the right format" & vbCrLf
            Msg &= "Please select another file..." & vbCrLf
            Msg &= Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
        End If
        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
    End Sub
    ''' <summary>
    ''' Writes ISpAll.LV to R_Lim\F_Lim, replacing the file, in the form Limits_Read expects. The
    ''' marker line comes first, then the chromosome count with the largest last index of any a
    ''' array. Each chromosome then gets a tab-separated line with its name, its last entry (the
    ''' end) and entries 0 up to the second-last (start and user limits).
    ''' </summary>
    Private Sub Limits_Save(ByRef Retour As Integer)
        Dim i As Integer, j As Integer
        Dim lK As Integer = FreeFile()

        FileOpen(lK, R_Lim & "\" & F_Lim, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

        Retour = 1

        On Error GoTo 0

        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        Dim S As String = "#TELLAVEL-Div-LimitsFile"
        Dim M As Integer = 0
        ' M becomes the largest last index over all chromosomes, written after the count.
        For i = 1 To NbChr
            If UBound(ISpAll.LV(i).a) > M Then M = UBound(ISpAll.LV(i).a)
        Next
        S &= vbCrLf & NbChr & vbTab & M & vbCrLf
        For i = 1 To NbChr
            M = UBound(ISpAll.LV(i).a)
            S &= ISpAll.LV(i).Chr_Name
            ' The end is written before the start and limits, so on reading only user limits
            ' remain from field 3 on.
            S &= vbTab & ISpAll.LV(i).a(M).Pos
            For j = 0 To UBound(ISpAll.LV(i).a) - 1
                S &= vbTab & ISpAll.LV(i).a(j).Pos
            Next
            S &= vbCrLf
        Next
        Print(lK, S)

        Retour = 0
        FileClose(lK)

        If Retour Then
            Title = "Error while writing file !"
            Msg = Err.Description & vbCrLf
            Msg &= "Sorry..." & vbCrLf
            Msg &= Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
        End If

        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False

    End Sub
    ''' <summary>
    ''' Reads the .SpAl file in two passes. The first collects "##" lines, takes allele groups and
    ''' units from the #CHROM line and tells the layout from the first data value; the second reads
    ''' one entry per data line into Ch (concatenated) or RCh. On success it fills lists, limits and
    ''' counts, sets the window controls, groups, draws and opens a new limits window; otherwise it
    ''' reports an error and disables the controls. Retour is 0 only on success.
    ''' </summary>
    Private Sub Read_SpAll(ByRef Retour As Integer)
        Dim i As Integer, j As Integer, k As Integer, NIND As Integer
        Dim A As Byte
        Dim B As Byte
        Dim lK As Integer
        Dim L As Integer, LA As Integer, LF As Long
        Dim SA1() As String
        Dim S2 As String
        Dim ER1 As Boolean = True
        ' Cleared so list changes made while loading trigger no drawing.
        G_Init = False

        ER1 = False
        Init = True
        FichId.Enabled = False
        ListVar.Enabled = False
        ' The limits file name is cleared, so its Save items stay off until a limits file is
        ' loaded or saved as new.
        FConcat = False
        R_Lim = ""
        F_Lim = ""
        Limits_Save_File.Enabled = False
        Limits_Save_As_NEW_File.Enabled = False

        lK = FreeFile()
        FileOpen(lK, Repert1 & "\" & Fich1, OpenMode.Input, OpenAccess.Default, OpenShare.Default)

        Retour = 1

        On Error GoTo 0
        Dim M As Integer

        On Error GoTo L1
        LA = 0
        TELLAVEL_Main.Cursor = Cursors.WaitCursor
        TELLAVEL_Main.PB1.Visible = True
        Dim S As String
        Dim SA2() As String
        S = LineInput(lK)
        ' A file not starting with "##" fails at once.
        If Microsoft.VisualBasic.Left(S, 2) <> "##" Then GoTo L1
        A_Param = S

        Do While Not EOF(lK)
            S = LineInput(lK)
            If Microsoft.VisualBasic.Left(S, 2) = "##" Then
                A_Param &= vbCrLf & S
            ElseIf Microsoft.VisualBasic.Left(S, 6) = "#CHROM" Then
                SA1 = Split(S, vbTab)
                LF = UBound(SA1) + 1

                UNbAl = 0
                ReDim UNameAl(UNbAl)
                ReDim CAl(UNbAl)
                ReDim UName(UNb)
                ReDim NIind_Name(UNb)

                For i = 4 To LF
                    If Microsoft.VisualBasic.Left(SA1(i), 7) <> "SP-All_" Then Exit For
                    UNbAl += 1
                    ReDim Preserve UNameAl(UNbAl)
                    ReDim Preserve CAl(UNbAl)
                    ' The group name is the text between "SP-All_" and "(-"; the text after "(-",
                    ' less its last two characters, is the group's colour number.
                    UNameAl(UNbAl) = Mid(SA1(i), 8)

                    UNameAl(UNbAl) = Microsoft.VisualBasic.Left(UNameAl(UNbAl), InStr(UNameAl(UNbAl), "(-", Microsoft.VisualBasic.CompareMethod.Text) - 1)
                    S2 = Mid(SA1(i), InStr(SA1(i), "(-", Microsoft.VisualBasic.CompareMethod.Text) + 2)
                    CAl(UNbAl) = Mid(S2, 1, Len(S2) - 2)
                Next

                ' For example 10 columns with 2 groups give 4 units, in columns 6 to 9.
                UNb = LF - 4 - UNbAl
                ReDim UName(UNb)
                ReDim NIind_Name(UNb)
                M = 0
                For i = 4 + UNbAl To LF - 1
                    M += 1
                    UName(M) = SA1(i)
                    NIind_Name(M) = UName(M)
                Next

                ' Skips data lines until one has a value other than "." for some unit; j then
                ' becomes that unit's column.
                Do
                    S = LineInput(lK)
                    i = 3 + UNbAl + 1
                    SA1 = Split(S, vbTab)
                    For j = 1 To UNb
                        If SA1(3 + UNbAl + j) <> "." Then Exit For
                    Next
                Loop While j = UNb + 1
                j = 3 + UNbAl + j

                ' The layout is told from that value. Two parts with a 2-character second one mean
                ' the concatenated "N-AB" layout; more parts with a 2-character first one mean the
                ' older concatenated layout, which is refused; anything else is the per-group
                ' count layout.
                SA2 = Split(SA1(j), "-")

                If UBound(SA2) = 1 Then
                    If Len(SA2(1)) <> 2 Then Exit Do
                    FConcat = True
                    Exit Do
                ElseIf UBound(SA2) > 1 Then
                    If Len(SA2(0)) = 2 Then ER1 = True
                    Exit Do
                End If
                Exit Do
            End If
        Loop

        ' Without a #CHROM line the file is not a .SpAl one.
        If LF = 0 Then GoTo L1
        FileClose(lK)
        If ER1 Then
            Title = "Wrong file type !"
            Msg = "Selected file is not at the right format" & vbCrLf
            Msg = "File format is in old version of concatenated allels files" & vbCrLf
            Msg &= "Please select another file or re run the concatenate 'SpAll' file procedure..." & vbCrLf

            DgDef = MsgBoxStyle.Information
            Response = MsgBox(Msg, DgDef, Title)
            TELLAVEL_Main.Cursor = Cursors.Default
            TELLAVEL_Main.PB1.Visible = False
            Exit Sub
        End If

        lK = FreeFile()
        FileOpen(lK, Repert1 & "\" & Fich1, OpenMode.Input, OpenAccess.Default, OpenShare.Default)

        Retour = 1

        On Error GoTo 0

        On Error GoTo L1

        ' Second pass: skips the header so reading starts at the first data line.
        Do While Not EOF(lK)
            S = LineInput(lK)
            If Microsoft.VisualBasic.Left(S, 2) = "##" Then
                Continue Do
            ElseIf Microsoft.VisualBasic.Left(S, 6) = "#CHROM" Then
                Exit Do
            End If
        Loop

        NChr = 0
        NbChr = 0
        Cur_Chr = ""
        MaxPos = 0
        Do While Not EOF(lK)
            S = LineInput(lK)
            ' A line that is exactly "##" ends the data.
            If S = "##" Then Exit Do
            SA2 = Split(S, vbTab)
            N_Chr = SA2(0)

            ' A new chromosome begins whenever column 0 differs from the previous line, so each
            ' chromosome's lines must be contiguous.
            If N_Chr <> Cur_Chr Then
                NbChr = NbChr + 1
                NChr = NbChr
                Cur_Chr = N_Chr
                M = 0
                If FConcat Then
                    ReDim Preserve Ch(NbChr)
                    ReDim Ch(NChr).W(M)
                    Ch(NChr).N = N_Chr
                Else
                    ReDim Preserve RCh(NbChr)
                    ReDim RCh(NChr).W(M)
                    RCh(NChr).N = N_Chr
                End If
            End If
            ' Site index within the chromosome, from 1.
            M += 1

            If M > LA Then LA = M
            If FConcat Then
                ReDim Preserve Ch(NChr).W(M)
                ReDim Ch(NChr).W(M).V(UNb)
                Ch(NChr).W(M).PD = CLng(SA2(1))
                Ch(NChr).W(M).NP = 1
            Else
                ReDim Preserve RCh(NChr).W(M)
                ReDim RCh(NChr).W(M).V(UNb)
                RCh(NChr).W(M).PD = CLng(SA2(1))
                RCh(NChr).W(M).PF = CLng(SA2(1))
                RCh(NChr).W(M).NP = 1
            End If
            If SA2(1) > MaxPos Then MaxPos = CLng(SA2(1))
            If FConcat Then
                With Ch(NChr).W(M)
                    For k = 1 To UNb
                        j = 3 + UNbAl + k
                        With .V(k)
                            ReDim .V(0)
                            ' Value "N-AB" gives group N and fraction A/(A+B) from the single
                            ' digits A and B: "2-31" gives group 2 and 0.75. When A and B are both
                            ' 0, N stays 0 and the site is not plotted.
                            If SA2(j) <> "." Then
                                .N = 0
                                SA1 = Split(SA2(j), "-")
                                A = CByte(Mid(SA1(1), 1, 1))
                                B = CByte(Mid(SA1(1), 2, 1))

                                If A + B > 0 Then
                                    .N = SA1(0)
                                    .V(0) = A / (A + B)
                                End If
                            End If
                        End With
                    Next
                End With
            Else
                With RCh(NChr).W(M)
                    For k = 1 To UNb
                        j = 3 + UNbAl + k
                        With .V(k)
                            ReDim .Nb(UNbAl)
                            .Ef = 0
                            .N = 0
                            ' N becomes 1 for a site with data; the UNbAl + 1 counts are stored
                            ' and summed into Ef, so "5-3-2" gives Nb 5, 3, 2 and Ef 10.
                            If SA2(j) <> "." Then
                                .N = 1
                                SA1 = Split(SA2(j), "-")

                                For NIND = 0 To UNbAl
                                    .Nb(NIND) = SA1(NIND)
                                    .Ef += .Nb(NIND)
                                Next
                            End If
                        End With
                    Next
                End With
            End If
        Loop

        ' Largest position 248,956,422 gives Fc 10,000,000 and an axis of about 24.9.
        Fc = 1
        Do
            If MaxPos / Fc <= 100 Then Exit Do
            Fc = Fc * 10
        Loop

        ' 1 % margin after the last position.
        MaxPos = MaxPos * 1.01

        Retour = 0
L1:
        FileClose(lK)

        If Retour = 0 Then

            With Units
                .Items.Clear()

                For i = 1 To UNb
                    .Items.Add(UName(i))
                Next
                ' Sorts by repeated passes: each pass picks the smallest name above the one picked
                ' before, so OUn lists units in name order. Every slot is filled only if names are
                ' distinct.
                ReDim OUn(.Items.Count)
                S = UName(1)
                S2 = ""
                L = 1
                OUn(1) = 1
                Do
                    For i = 1 To .Items.Count
                        If UName(i) > S2 And UName(i) < S Then
                            S = UName(i)
                            OUn(L) = i
                        End If
                    Next
                    S2 = UName(OUn(L))
                    S = "zzzzzzzzzzzzzzz"
                    L += 1
                Loop While L <= .Items.Count

                ' If this fires, the Units handler draws nothing, since G_Init is still False.
                .SelectedIndex = 0
            End With

            NB_Site = 0
            With Chroms
                .Items.Clear()
                .Items.Add("All")
                If FConcat Then
                    For i = 1 To UBound(Ch)
                        ' Names are normalised so text order matches number order: "chr5" becomes
                        ' "chr05", "Mito3" "Mito03", and "chrUn_random" "chr00".
                        If UCase(Ch(i).N) = "CHRUN_RANDOM" Then
                            Ch(i).N = Microsoft.VisualBasic.Left(Ch(i).N, 3) & "00"

                        ElseIf UCase(Microsoft.VisualBasic.Left(Ch(i).N, 3)) = "CHR" Then
                            Ch(i).N = Microsoft.VisualBasic.Left(Ch(i).N, 3) & Format(CInt(Mid(Ch(i).N, 4)), "00")

                        ElseIf UCase(Microsoft.VisualBasic.Left(Ch(i).N, 4)) = "MITO" Then
                            Ch(i).N = Microsoft.VisualBasic.Left(Ch(i).N, 4) & Format(CInt(Mid(Ch(i).N, 5)), "00")

                        End If
                        .Items.Add(Ch(i).N)
                        NB_Site += UBound(Ch(i).W)
                    Next
                    ' Same name-order pass for chromosomes; entry 0 stays 0 for "All".
                    ReDim OChr(.Items.Count)
                    S = Ch(1).N
                    S2 = ""
                    L = 1
                    OChr(1) = 1
                    Do
                        For i = 1 To .Items.Count - 1
                            If Ch(i).N > S2 And Ch(i).N < S Then
                                S = Ch(i).N
                                OChr(L) = i
                            End If
                        Next
                        S2 = Ch(OChr(L)).N
                        S = "zzzzzzzzzzzzzzz"
                        L += 1
                    Loop While L <= .Items.Count
                    .SelectedIndex = 0
                Else
                    For i = 1 To UBound(RCh)
                        If UCase(RCh(i).N) = "CHRUN_RANDOM" Then
                            RCh(i).N = Microsoft.VisualBasic.Left(RCh(i).N, 3) & "00"

                        ElseIf UCase(Microsoft.VisualBasic.Left(RCh(i).N, 3)) = "CHR" Then
                            RCh(i).N = Microsoft.VisualBasic.Left(RCh(i).N, 3) & Format(CInt(Mid(RCh(i).N, 4)), "00")

                        ElseIf UCase(Microsoft.VisualBasic.Left(RCh(i).N, 4)) = "MITO" Then
                            RCh(i).N = Microsoft.VisualBasic.Left(RCh(i).N, 4) & Format(CInt(Mid(RCh(i).N, 5)), "00")
                        End If

                        .Items.Add(RCh(i).N)
                        NB_Site += UBound(RCh(i).W)
                    Next
                    ReDim OChr(.Items.Count - 1)
                    S = RCh(1).N
                    S2 = ""
                    L = 1
                    OChr(1) = 1
                    Do
                        For i = 1 To .Items.Count - 1
                            If RCh(i).N > S2 And RCh(i).N < S Then
                                S = RCh(i).N
                                OChr(L) = i
                            End If
                        Next
                        S2 = RCh(OChr(L)).N
                        S = "zzzzzzzzzzzzzzz"
                        L += 1
                    Loop While L <= .Items.Count - 1
                    .SelectedIndex = 1
                End If
            End With

            Label7.Text = FormatNumber(NB_Site, 0, , , TriState.True) & " Sites"
            ' Limits, counts and chromosome ends are sized for every chromosome, from index 1.
            ReDim ISpAll.LV(NbChr)
            ReDim NbD(NbChr, UNb)
            ReDim Chr_Lim(NbChr)

            If FConcat Then

                ' Each LV(i).a starts with the chromosome start (0) and its end, both divided by
                ' Fc. User limits go between them.
                For i = 1 To NbChr
                    M = UBound(Ch(i).W)
                    Chr_Lim(i) = Ch(i).W(M - 0).PD / Fc
                    ReDim ISpAll.LV(i).a(1)

                    ISpAll.LV(i).a(1).Pos = Ch(i).W(M - 0).PD / Fc
                    ISpAll.LV(i).Chr_Name = Ch(i).N
                    ISpAll.LV(i).Chr_Num = i

                    ISpAll.LV(i).a(0).Pos = 0

                    ' Counts sites whose value names a group.
                    For k = 1 To UNb
                        For j = 1 To M
                            If Ch(i).W(j).V(k).N > 0 Then NbD(i, k) += 1
                        Next
                    Next
                Next
            Else
                For i = 1 To NbChr
                    M = UBound(RCh(i).W)
                    Chr_Lim(i) = RCh(i).W(M - 0).PF / Fc
                    ReDim ISpAll.LV(i).a(1)

                    ISpAll.LV(i).a(1).Pos = RCh(i).W(M - 0).PF / Fc
                    ISpAll.LV(i).Chr_Name = RCh(i).N
                    ISpAll.LV(i).Chr_Num = i

                    ISpAll.LV(i).a(0).Pos = 0

                    ' Each site's N is 1 when it holds data, so the sum counts those sites.
                    For k = 1 To UNb
                        For j = 1 To M
                            NbD(i, k) += RCh(i).W(j).V(k).N
                        Next
                    Next
                Next
            End If

            GB_Size.Enabled = True
            ' Concatenated data already hold one value per site, so the window controls are locked
            ' at size 1, and they hold no data number to view.
            If FConcat Then
                W_SNP.Checked = True
                W_KB.Enabled = False
                W_SNP.Enabled = False
                W_Size.Text = 1
                W_Len = 1
                W_Size.Enabled = False
                W_Step.Enabled = False
                DN.Checked = False
                DN.Enabled = False
            Else
                ' The per-group layout starts with 50 kb windows; this is set while Init is still
                ' True, so the W_KB handler does not regroup yet.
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

            Copier_Graph.Enabled = True
            Record_Graphs.Enabled = True
            Limits_Menu.Enabled = True
            C_Type.Enabled = True

            Init = False

            ' Ch must hold windows before the first drawing.
            If FConcat = False Then Call Group_Data()
            ReDim Ser_Vis(UNbAl)
            With Series_ListView
                .Clear()
                .View = View.Details
                .FullRowSelect = True
                .GridLines = True
                .Columns.Add("Series", 150, HorizontalAlignment.Left)
                .Width = 155
                .MultiSelect = False
                .HideSelection = False
                .CheckBoxes = True
                Dim V As ListViewItem
                ' One checked list item per allele group, coloured like its series.
                For i = 1 To UNbAl
                    V = New ListViewItem(UNameAl(i))
                    V.SubItems.Add(UNameAl(i))
                    V.ForeColor = Couleurs(CAl(i))
                    V.Checked = True
                    Series_ListView.Items.Add(V)
                    Ser_Vis(i) = True
                Next
            End With
            Series_View.Enabled = True

            ' First drawing; it also sets G_Init, so list changes below now redraw.
            DrawG()
            Name_Chr = Ch(Act_Chr).N
            Num_CH = Act_Chr
            Annul = True

            ' The limits window must exist before the selections below, since the Chroms handler
            ' now runs and uses it.
            If Not IsNothing(Limits) Then Limits.Dispose()
            Limits = New CHR_SpAll_Opt

            T_Appelant = "Limits for Specific allels:" '' Mettre ici nom titre appelant

            ' Selecting chromosome 1 and then "All" makes the Chroms handler run twice, so the
            ' limits window is primed with a chromosome and the chart ends on the all-chromosome
            ' view.
            Chroms.SelectedIndex = 1

            Limits.TopMost = True
            Limits.Show()

            G_Init = True
            Chroms.SelectedIndex = 0
        Else
            Title = "File error !"
            Msg = "Selected file is not at the right format" & vbCrLf
            Msg &= "Please select another file..." & vbCrLf
            Msg &= Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Units.Enabled = False
            Chroms.Enabled = False
            GB_Size.Enabled = False

            FichId.Enabled = False

            Copier_Graph.Enabled = False
            Record_Graphs.Enabled = False
            Limits_Menu.Enabled = False
            C_Type.Enabled = False
        End If
        TELLAVEL_Main.Cursor = Cursors.Default
        TELLAVEL_Main.PB1.Visible = False
    End Sub
    ''' <summary>
    ''' The left button copies the chart as an enhanced metafile through ClipboardMetafileHelper;
    ''' any other button copies a bitmap. The clipboard is cleared first either way.
    ''' </summary>
    Private Sub Copier_Graph_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Copier_Graph.MouseDown
        Clipboard.Clear()

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim strm As New System.IO.MemoryStream
            Try
                Chart1.SaveImage(strm, ChartImageFormat.EmfDual)
                strm.Seek(0, SeekOrigin.Begin)

                Dim mf As New Metafile(strm)
                ClipboardMetafileHelper.PutEnhMetafileOnClipboard(Handle, mf)
            Finally
                strm.Close()
            End Try
        Else '' Bitmap
            Dim B As Drawing.Bitmap
            Dim stream As New System.IO.MemoryStream
            Chart1.SaveImage(stream, ImageFormat.Bmp)
            B = New Drawing.Bitmap(stream)
            Clipboard.SetDataObject(B)
        End If
    End Sub
    ''' <summary>
    ''' Loads a .don identifier file. Lect_DonC_New matches its identifiers to the unit columns in
    ''' NIind_Name, and every identifier set fills ListVar, whose first selection renames the units.
    ''' </summary>
    Private Sub FichId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FichId.Click
        Dim TFich As String = ""
        Dim ER1 As Integer
        Dim i As Integer

        Chx_FichInit(Fich_Opt)

        Fich_Opt.Filters = "Identifiers (.don)|*.don"
        Fich_Opt.InitDir = Repert2
        ' Left up to the first "." keeps the dot, so "run.SpAl" proposes "run.don".
        Fich_Opt.FileName = Microsoft.VisualBasic.Left(NomFich, InStr(NomFich, ".", Microsoft.VisualBasic.CompareMethod.Text)) & "don"
        Fich_Opt.RequireExt = "don"
        Fich_Opt.DialogTitle = "Choose identifiers file to use"
        Fich_Opt.CancelError = True

        Chx_Fichier(Fich_Opt, ER1)

        If ER1 Then Exit Sub
        Fich2 = Fich_Opt.FileName

        NOMFICHIER(Fich2, Repert2, Fich2, TFich)

        IFI.Chemin = Repert2
        IFI.Nom = Fich2

        Call Lect_DonC_New(IFI, UNb, NIind_Name, ER1)

        If ER1 Then Exit Sub
        FichIdent.Text = Fich2

        ListVar.Visible = True
        ListVar.Items.Clear()

        For i = 0 To IFI.Nv
            ListVar.Items.Add(Trim(IFI.Ident(i, 0)))
        Next i

        ListVar.SelectedIndex = 0
        ListVar.Enabled = True
    End Sub
    Private Sub CHR_SpAll_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        ' Until a file is loaded, activating the form opens the file chooser; afterwards the
        ' limits window is shown when one chromosome is chosen.
        If Init Then
            Input_File_Click(Input_File, New System.EventArgs)
        End If
        If Init = False And Act_Chr <> 0 Then Limits.Visible = True
    End Sub
    Private Sub CHR_SpAll_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Deactivate
        ' The limits window hides while the form is inactive.
        If Not Init Then Limits.Visible = False
    End Sub
    Private Sub CHR_SpAll_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        If Not IsNothing(Limits) Then
            Limits.Close()
        End If
    End Sub
    Private Sub CHR_SpAll_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.GotFocus
        If Init = False Then Limits.Visible = True
    End Sub
    Private Sub CHR_SpAll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Font = New Font(Font.Name, Font.Size * FTP, FontStyle.Bold)

        Init = True

        With Me.W_Step
            .Items.Clear()
            Dim I As Integer
            ' Overlap choices in percent, 0 to 90 by 10.
            For I = 0 To 90 Step 10
                .Items.Add(I)
            Next
            .SelectedIndex = 0
        End With
        Fc = 10000000
    End Sub
    Private Sub CHR_SpAll_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.SizeChanged
        Label4.Text = "Size=" & Chart1.Width & " x " & Chart1.Height
    End Sub
    Private Sub Info_Stats_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Info_Stats.Click
        ' Title and Msg carry file name, folder and header lines for Info_Fichier.
        Title = "Parameters analysis of current results file"

        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Msg &= A_Param & vbCrLf

        Info_Fichier.Dispose()
        Info_Fichier.ShowDialog()
    End Sub

    ''' <summary>
    ''' Chooses a .SpAl file, splits its path into Repert1 and Fich1 and reads it; after a
    ''' successful read the identifier chooser starts in the same folder.
    ''' </summary>
    Private Sub Input_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Input_File.Click
        Dim TFich As String = ""
        Dim Retour As Integer

        FichDis.Text = "No selected file..."

        Chx_FichInit(Fich_Opt)
        Fich_Opt.Filters = "Specific allels identification file results (.SpAl)|*.SpAl"
        Fich_Opt.DialogTitle = "Choose the Specific allels results file to view"

        Chx_Fichier(Fich_Opt, Retour)    '' Ch_fichier = Boite popup de choix fichier

        If Retour Then Exit Sub
        Fich1 = Fich_Opt.FileName
        NOMFICHIER(Fich1, Repert1, Fich1, TFich)

        Read_SpAll(Retour)   '' Lecture du fichier principal
        If Retour Then Exit Sub

        Repert2 = Repert1
        FichDis.Text = Fich1
    End Sub
    Private Sub C_Type_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CT_Line.CheckedChanged
        DrawG()
    End Sub
    ''' <summary>
    ''' After a successful read both Save items are enabled, and for a single chromosome the limits
    ''' window is refreshed.
    ''' </summary>
    Private Sub Limits_Load_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Limits_Load_File.Click
        Dim TFich As String = ""
        Dim Retour As Integer
        Chx_FichInit(Fich_Opt)

        Fich_Opt.Filters = "Limits visualistion file (.Limits)|*.Limits"
        Fich_Opt.DialogTitle = "Choose the Limits file to load"

        Chx_Fichier(Fich_Opt, Retour)    '' Ch_fichier = Boite popup de choix fichier

        If Retour Then Exit Sub
        F_Lim = Fich_Opt.FileName

        NOMFICHIER(F_Lim, R_Lim, F_Lim, TFich)

        Limits_Read(Retour)

        If Retour Then Exit Sub
        Limits_Save_File.Enabled = True
        Limits_Save_As_NEW_File.Enabled = True

        Name_Chr = Ch(Act_Chr).N
        Num_CH = Act_Chr
        Annul = True
        If Act_Chr > 0 Then
            Limits.CHR_SpAll_Opt_Actualize()
        End If
        DrawG()
    End Sub
    Private Sub Limits_Save_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Limits_Save_File.Click
        ' Overwrites the current limits file with no chooser.
        Limits_Save(Retour)
    End Sub
    ''' <summary>
    ''' The chooser opens on the current limits file in writing mode; after saving, plain Save is
    ''' enabled.
    ''' </summary>
    Private Sub Limits_Save_As_NEW_File_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Limits_Save_As_NEW_File.Click
        Dim TFich As String = ""
        Dim Retour As Integer
        Chx_FichInit(Fich_Opt)

        Fich_Opt.Filters = "Limits visualistion file (.Limits)|*.Limits"
        Fich_Opt.DialogTitle = "Choose Limits file to create..."
        Fich_Opt.InitDir = R_Lim
        Fich_Opt.FileName = F_Lim
        Fich_Opt.RequireExt = "Limits"
        Fich_Opt.CancelError = True
        Fich_Opt.Ecrit = True

        Chx_Fichier(Fich_Opt, Retour)    '' Ch_fichier = Boite popup de choix fichier


        If Retour Then Exit Sub
        F_Lim = Fich_Opt.FileName
        NOMFICHIER(F_Lim, R_Lim, F_Lim, TFich)

        Limits_Save(Retour)
        Limits_Save_File.Enabled = True
    End Sub
    ''' <summary>
    ''' Renames units from identifier set Index_Ident: set 0 gives the plain identifier, any other
    ''' set gives "identifier-(set 0 identifier)". IdId maps each unit to its identifier column. OUn
    ''' is rebuilt by finding each list entry's unit, the first one winning when names repeat.
    ''' </summary>
    Private Sub ListVar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListVar.SelectedIndexChanged
        Dim i As Integer, j As Integer
        Index_Ident = ListVar.SelectedIndex
        If Index_Ident = -1 Then Exit Sub

        If Index_Ident = 0 Then
            For i = 1 To UNb
                UName(i) = IFI.Ident(Index_Ident, IFI.IdId(i))
            Next i
        Else
            For i = 1 To UNb
                UName(i) = IFI.Ident(Index_Ident, IFI.IdId(i)) & "-(" & IFI.Ident(0, IFI.IdId(i)) & ")"
            Next i
        End If

        With Units
            .Items.Clear()

            For i = 1 To UNb
                .Items.Add(UName(i))
            Next
            ReDim OUn(.Items.Count)

            For j = 1 To .Items.Count
                For i = 1 To UNb
                    If UName(i) = .Items(j - 1) Then
                        OUn(j) = i
                        Exit For
                    End If
                Next
            Next

            ' Selecting the first unit redraws through the Units handler; DrawG below draws once
            ' more.
            .SelectedIndex = 0
        End With

        DrawG()
    End Sub
    ''' <summary>
    ''' Saves the chart as EMF in a folder named after the .SpAl file plus "-SpAll". The right
    ''' button sets Act_Acc to each unit in turn, drawing and saving each, then restores the unit
    ''' and redraws; the left button saves the current one. File names carry the unit name and, for
    ''' one chromosome, its name; an existing file is deleted first.
    ''' </summary>
    Private Sub Record_Graphs_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Record_Graphs.MouseDown
        Dim i As Integer
        TELLAVEL_Main.Cursor = Cursors.WaitCursor

        On Error GoTo 0
        Dim N As String
        Dim NN As String

        N = Repert1 & Microsoft.VisualBasic.Left(Fich1, InStr(Fich1, ".SpAl", Microsoft.VisualBasic.CompareMethod.Text) - 1) & "-SpAll"
        System.IO.Directory.CreateDirectory(N)
        N &= "\"

        N &= "Spec-Allels-ID"
        N &= "-Acc_"
        If Act_Chr = 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                i = Act_Acc
                For Act_Acc = 1 To UNb
                    NN = N & UName(OUn(Act_Acc)) & ".emf"
                    If File.Exists(NN) Then File.Delete(NN)
                    DrawG()
                    Chart1.SaveImage(NN, ImageFormat.Emf)
                Next
                Act_Acc = i
                DrawG()
            Else
                NN = N & UName(OUn(Act_Acc)) & ".emf"
                If File.Exists(NN) Then File.Delete(NN)
                DrawG()
                Chart1.SaveImage(NN, ImageFormat.Emf)
            End If
        Else
            If e.Button = Windows.Forms.MouseButtons.Right Then
                i = Act_Acc
                For Act_Acc = 1 To UNb
                    NN = N & UName(OUn(Act_Acc)) & "-" & Ch(Act_Chr).N & ".emf"
                    If File.Exists(NN) Then File.Delete(NN)
                    DrawG()
                    Chart1.SaveImage(NN, ImageFormat.Emf)
                Next
                Act_Acc = i
                DrawG()
            Else
                NN = N & UName(OUn(Act_Acc)) & "-" & Ch(Act_Chr).N & ".emf"
                If File.Exists(NN) Then File.Delete(NN)
                DrawG()
                Chart1.SaveImage(NN, ImageFormat.Emf)
            End If
        End If

        TELLAVEL_Main.Cursor = Cursors.Default
    End Sub
    Private Sub W_KB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles W_KB.CheckedChanged
        ' Ignored while loading; switching unit resets the size to 50 (50 kb or 50 sites) and
        ' regroups.
        If Init Then Exit Sub

        W_Size.Text = 50
        Call Group_Data()
        DrawG()
    End Sub
    Private Sub W_Size_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles W_Size.Enter
        ' Selects all the text so typing replaces it.
        W_Size.SelectionStart = 0
        W_Size.SelectionLength = W_Size.MaxLength
    End Sub
    Private Sub W_Size_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles W_Size.KeyPress
        ' Only Enter, backspace and numerals allowed

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter first runs validation (regroup and redraw) and is then dropped like any other key
        ' that is not a digit or backspace.
        If KeyAscii = 13 Then W_Size_Validating(Me, New System.ComponentModel.CancelEventArgs)

        If (KeyAscii < 48 Or KeyAscii > 57) And (KeyAscii <> 8) Then
            KeyAscii = 0
        End If

        If KeyAscii <> 0 Then W_Size.Focus()
        eventArgs.KeyChar = Strings.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub W_Size_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles W_Size.Validating
        Dim A As Double = Val(W_Size.Text)
        ' Empty or zero text becomes 1, since Val gives 0 for it, before regrouping.
        If A < 1 Then W_Size.Text = 1

        Call Group_Data()
        DrawG()
    End Sub
    Private Sub W_Step_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles W_Step.SelectedIndexChanged
        ' A new overlap percentage changes W_S and NPF, so windows are rebuilt.
        If Init Then Exit Sub

        Call Group_Data()
        DrawG()
    End Sub
    Private Sub DM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DN.CheckedChanged
        ' Shows or hides the count series.
        DrawG()
    End Sub
    Private Sub HS1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HS1.ValueChanged
        ' The new marker size applies to every series on redraw.
        Label3.Text = "Mk Sz=" & HS1.Value
        DrawG()
    End Sub
    Private Sub Z1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1.Click, Z2.Click, Z5.Click, Z10.Click, Z20.Click
        ' Only the clicked item stays checked; its Tag is the zoom factor, which DrawG uses only
        ' for one chromosome and only above 1.
        For Each But In ZoomAxX.DropDownItems
            But.Checked = False
        Next
        But = sender
        But.Checked = True
        F_Zoom = CByte(But.Tag)
        DrawG()
    End Sub
    Private Sub Limits_Menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Limits_Menu.Click
        ' Opens the load/save menu 15 pixels inside the button, or hides it if open.
        If Not Menu_LoadSaveLimits.Visible Then
            Menu_LoadSaveLimits.Show(Limits_Menu, 15, 15)
        Else
            Menu_LoadSaveLimits.Hide()
        End If
    End Sub
    Private Sub Limit_Window_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Limit_Window.Click
        ' Toggles the limits window.
        If Limits.Visible Then
            Limits.Visible = False
        Else
            Limits.Visible = True
        End If
    End Sub
    Private Sub Series_View_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Series_View.Click
        ' Toggles the series list.
        If Not Series_ListView.Visible Then
            Series_ListView.Visible = True
        Else
            Series_ListView.Visible = False
        End If
    End Sub
    Private Sub Series_ListView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Series_ListView.ItemChecked
        ' Item k of the list is allele group k + 1; each change copied into Ser_Vis triggers a
        ' redraw.
        For Each VDX As ListViewItem In Series_ListView.Items
            If Not IsNothing(VDX) Then
                If VDX.Checked <> Ser_Vis(VDX.Index + 1) Then
                    Ser_Vis(VDX.Index + 1) = VDX.Checked
                    DrawG()
                End If
            End If
        Next

    End Sub
End Class
