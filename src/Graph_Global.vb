Option Compare Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging
Imports System.IO
Partial Friend Class Graph_Global

    ''' <summary>
    ''' Used to store data for an Accession
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure Acc
        Dim Id As String                ' Accession Id
        Dim MD As Int64                 ' Multiple Depth 
        Dim ED As Int64                 ' Empty Depth
        Dim VD As Int64                 ' Data Depths : MD+ED
        Dim MxD As Int64                ' Max depth reached for accession
        Dim A1 As Int64                 ' Nb of sites with one allele
        Dim A2 As Int64                 ' Nb of sites with two alleles
        Dim A3 As Int64                 ' Nb of sites with three alleles
        Dim A4 As Int64                 ' Nb of sites with four alleles
        ''' <summary>
        ''' Computed on load rather than read, and used as the percent denominator of Alleles number
        ''' / Accession.
        ''' </summary>
        Dim Tot As Int64                ' Total of sites : A1+A2+A3+A4+MD+ED
        ''' <summary>
        ''' ReDim .D5(200) makes 201 bins, indices 0 to 200.
        ''' </summary>
        Dim D5 As Int64()               '(200) Distribution of Depth with steps of 5 from 1 to 1000...
        ''' <summary>
        ''' Read from the file, not summed from D5.
        ''' </summary>
        Dim SD5 As Int64                ' Sum of D5
        ''' <summary>
        ''' 101 bins, indices 0 to 100.
        ''' </summary>
        Dim D50 As Int64()              '(100) Distribution of Depth with steps of 50 from 1 to 5000...
        Dim SD50 As Int64               ' Sum of D50
        Dim Pres_Q As Boolean           ' True if the quality score is defined for this accession
        ''' <summary>
        ''' 21 bins, indices 0 to 20, allocated only when the file has the accession quality
        ''' section.
        ''' </summary>
        Dim DQ As Int64()               '(20) Distribution of Quality with steps of 5 from 0 to 100
        ''' <summary>
        ''' Summed from DQ on load; the percent denominator of the accession quality graph.
        ''' </summary>
        Dim SQ As Int64                 ' Sum of the distribution of Quality
    End Structure
    ''' <summary>
    ''' structure used to store details by Chromosome
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure Chr
        ' Basic characteristics
        Dim b As String                 ' Name of the chromosome currently used
        Dim Sites As Int64              ' Total number of segregating sites for the chromosome
        Dim First As Int64              ' Number of the first site on the chromosome
        Dim Last As Int64               ' Number of the last site on the chromosome
        Dim VS As Int64                 ' All sites Depths >0 are added
        ''' <summary>
        ''' Computed on load as Sites - VS.
        ''' </summary>
        Dim ES As Int64                 ' Empty Sites : Nb_Sites-VS
        Dim MxD As Int64                ' Max depth reached for the chromosome
        ''' <summary>
        ''' MinQ and MaxQ stay 0 when the file shows "-" for quality.
        ''' </summary>
        Dim MinQ As Int64               ' Min Quality observed
        Dim MaxQ As Int64               ' Max Quality observed
        Dim A1 As Int64                 ' Nb of sites with one allele
        Dim A2 As Int64                 ' Nb of sites with two alleles
        Dim A3 As Int64                 ' Nb of sites with three alleles
        Dim A4 As Int64                 ' Nb of sites with four alleles
        ''' <summary>
        ''' Computed on load; the percent denominator of Alleles number / Chromosome.
        ''' </summary>
        Dim TotA As Int64               ' Total of sites : A1+A2+A3+A4+ES
        Dim MD As Int64                 ' All sites MultipleDepth>0 are added
        Dim ED As Int64                 ' All sites EmptyDepth>0 are added
        Dim VD As Int64                 ' Data Depths : MD+ED
        Dim D1 As Int64                 ' Si D=1 => Add+1 (D: Depth)
        Dim D2 As Int64                 ' Si 1<D<=2 => Add+1 (D: Depth)
        Dim D3 As Int64                 ' Si 2<D<=3 => Add+1 (D: Depth)
        Dim D4 As Int64                 ' Si D>3 => Add+1 (D: Depth)
        ''' <summary>
        ''' Computed on load; the percent denominator of Alleles number sites / Chromosome.
        ''' </summary>
        Dim TotD As Int64               ' Total of sites : D1+D2+D3+D4+ED
        ''' <summary>
        ''' Indices 0 to UNb. Acc(k) is the number of sites present in exactly k accessions.
        ''' </summary>
        Dim Acc As Int64()              '(UNbMax) - Nb of Value>=0 for each accession for each Nb (Nb: Number of accession for a site on a chromosome)
        ''' <summary>
        ''' CAcc(k) = Acc(k) + ... + Acc(UNb) for k from 1 up; CAcc(0) stays 0.
        ''' </summary>
        Dim CAcc As Int64()             '(UNbMax) - Cumul Nb Value>=0 for each accession for several Nb (Nb: Number of accession for a site on a chromosome)
        ''' <summary>
        ''' Includes Acc(0), so it counts sites present in no accession too.
        ''' </summary>
        Dim SAcc As Int64               ' Sum of Acc
        ''' <summary>
        ''' 201 bins, indices 0 to 200; SD5 is summed from them on load.
        ''' </summary>
        Dim D5 As Int64()               '(200) Distribution of Depth with steps of 5 from 1 to 1000...
        Dim SD5 As Int64                ' Sum of D5
        ''' <summary>
        ''' 101 bins, indices 0 to 100; SD50 is summed from them on load.
        ''' </summary>
        Dim D50 As Int64()              '(100) Distribution of Depth with steps of 50 from 1 to 5000...
        Dim SD50 As Int64               ' Sum of D50
        Dim Pres_Q As Boolean           ' True if the quality score is defined for this chromosome
        ''' <summary>
        ''' 21 bins, indices 0 to 20, filled by row position, not by chromosome number.
        ''' </summary>
        Dim DQ As Int64()               '(20) Distribution of Quality with steps of 5 from 0 to 100
        Dim SQ As Int64                 ' Sum of the distribution of Quality
    End Structure

    ' Default values determined during the loading of application values defined in the start Form
    Dim Init As Boolean = True          ' Set True during the first loading of this form
    ''' <summary>
    ''' Di_Ac and Di_St are reset to True at each read and cleared only by the multi-allelic option
    ''' line of the header.
    ''' </summary>
    Dim Di_Ac As Boolean                ' Set true if the choice "All sites are kept (even tri or tetra allelic)" has not been made
    Dim Di_St As Boolean                ' Set true if neither "All sites are kept (even tri or tetra allelic)" nor "Exclude, for an accession, the sites which are tri or tetra-allelic for this accession" has been chosen
    Dim Retour As Integer               ' return code of procedure

    ' Sets definied during the runtime 
    Dim Repert1 As String               ' Directory from which data are read
    Dim Repert2 As String               ' Directory from which identifiers are read
    Dim Fich1 As String                 ' File from which data are read
    Dim Fich2 As String                 ' File from which identifiers are read
    ''' <summary>
    ''' Index 0 is unused. This array is never relabelled and stays the key for identifier files.
    ''' </summary>
    Dim NIind_Name() As String          ' Names of the accessions as read in the data file (Array)
    Dim Ch() As Chr                     ' Global variable for chromosomes (Array)
    Dim Ac() As Acc                     ' Global variable for accessions (Array)
    Dim Cur_Chr As Integer              ' Number of the current chromosome in reading file
    Dim NChr As Integer                 ' Number of the chromosome found in reading text line
    Dim NbChr As Integer                ' Total number of chromosomes found
    ''' <summary>
    ''' A 1-based rank in the sorted Units or Chroms list, not a data index. DrawG maps it through
    ''' OUn or OChr.
    ''' </summary>
    Dim Act_Acc As Integer              ' Number of the active accession
    ''' <summary>
    ''' Index 0 is unused. The names may be replaced by identifier labels through ListVar.
    ''' </summary>
    Public UName() As String            ' Names of individuals (Array)
    Public UNb As Integer               ' Number of individuals
    ''' <summary>
    ''' False during a load. DrawG sets it True, and the handlers then start redrawing.
    ''' </summary>
    Dim G_Init As Boolean               ' Indicates if Graph_Global is initialized or not
    ''' <summary>
    ''' Holds the D_Type item text. DrawG, the paging handlers and the export compare it against
    ''' these exact strings, so renaming a D_Type item needs the same change in each of them.
    ''' </summary>
    Dim G_Type As String                ' Type of previously selected graph
    ''' <summary>
    ''' From 5 to 100 in steps of 5 once a file has loaded; 0 before.
    ''' </summary>
    Dim Prt As Integer                  ' % Max printed on graphs for types value = D %
    ''' <summary>
    ''' A value of 0 or 1 leaves the Y axis automatic; only values above 1 fix its maximum.
    ''' </summary>
    Dim Mx_V As Integer                 ' Max value printed on graphs for types value = D
    ''' <summary>
    ''' G_1 and G_2 are ranks in alphabetical order, not data indices.
    ''' </summary>
    Dim G_1 As Integer                  ' Number of the 1st element put in the graph
    Dim G_2 As Integer                  ' Number of the last element put in the graph
    ''' <summary>
    ''' Taken from ACC_Page; 1 means a single element, chosen through Units or Chroms.
    ''' </summary>
    Dim G_Pg As Integer                 ' Number of elements for each page
    ''' <summary>
    ''' Equal to Act_Acc when G_Pg is 1.
    ''' </summary>
    Dim Pg As Integer                   ' Number of the current page
    ''' <summary>
    ''' Int16 limits the stored chromosome index to 32767; index 0 is unused.
    ''' </summary>
    Dim OChr() As Int16                 ' Array in which is found the number of chromosome for each Order number from 1 then increase by alphanumeric order
    Dim OUn() As Int16                  ' Array in which is found the number of individual (Unit) for each Order number from 1 then increase by alphanumeric order
    ''' <summary>
    ''' The header lines joined with CRLF, shown by Info_Stats.
    ''' </summary>
    Dim A_Param As String               ' String which contains data read from the header of data file
    ''' <summary>
    ''' Set only when the accession quality section is present.
    ''' </summary>
    Dim Pres_Q As Boolean               ' True when the quality section is found in data file
    Dim IFI As New Ifiant               ' Structure used to store data regarding Identifiers file
    Dim Index_Ident As Int16            ' Number of option Ident selected

    ''' <summary>
    ''' Compares two ListViewItems by the text of sub-item col (0 by default), in ascending order.
    ''' String.Compare is culture-sensitive and case-sensitive, and Option Compare Text does not
    ''' apply to it.
    ''' </summary>
    Public Class ListViewItemComparerA  ' Class used for comparison of ListViewItem in Ascendant order
        Implements IComparer

        Private col As Integer

        Public Sub New()
            col = 0
        End Sub

        Public Sub New(ByVal column As Integer)
            col = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            ' DirectCast raises InvalidCastException for anything but a ListViewItem, and a col
            ' beyond the item's sub-items also raises an error.
            Return [String].Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)

        End Function

    End Class
    Public Class ListViewItemComparerD  ' Class used for comparison of ListViewItem in Descendant order
        Implements IComparer

        Private col As Integer

        Public Sub New()
            col = 0
        End Sub

        Public Sub New(ByVal column As Integer)
            col = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            ' The arguments are swapped relative to ListViewItemComparerA, which gives descending
            ' order.
            Return [String].Compare(DirectCast(y, ListViewItem).SubItems(col).Text, DirectCast(x, ListViewItem).SubItems(col).Text)

        End Function

    End Class

    ''' <summary>
    ''' Procedure used to draw graphic on screen (Chart)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DrawG()

        Dim AC As Integer
        Dim I, J, SMJ As Integer
        Dim Thk As Short = 4                    ' Used for the Size of the lines in screen

        ' If no file is selected then exit
        If Units.SelectedIndex = -1 Then Exit Sub
        ' Units and Chroms stay empty until a file has loaded, so DrawG does nothing while the
        ' form is starting or after a failed load.
        If Chroms.SelectedIndex = -1 Then Exit Sub
        ' Errors raised while drawing are not trapped here and go to the caller.
        On Error GoTo 0

        ' General initialization
        Me.Chart1.Titles.Clear()
        ' Titles(0) is added in every case. Both branches then add a second copy of the title and
        ' hide Titles(0).
        Me.Chart1.Titles.Add(G_Type)
        Me.Chart1.Titles(0).IsDockedInsideChartArea = True
        Me.Chart1.Titles(0).DockingOffset = -3 ' (Facultative)
        ' From the first call that passes the two guards above, the selection, paging and scale
        ' handlers redraw on every change. Until then they only store their values.
        G_Init = True

        ' Declaration of strings
        Dim MD As String = ""           ' Multiple depth
        Dim ED As String = ""           ' Empty depth
        Dim S5 As String = ""           ' Series name
        Dim A1 As String = ""           ' Allele 1
        Dim A2 As String = ""           ' Allele 2
        Dim A3 As String = ""           ' Allele 3
        Dim A4 As String = ""           ' Allele 4

        ' The ChartAreas.Clear below also removes ChartArea1 from the designer. A single area
        ' named after G_Type is created in each branch, and every series is attached to it by that
        ' name.
        With Me.Chart1
            ' Chart area is used for the body of the chart (elements + axis)
            ' Several chartAreas may be There, so their names must be different
            .ChartAreas.Clear() ' Initialisation

            If G_Type = "Alleles number / Accession" Or G_Type = "Depth distrib.(5) / Accession" Or G_Type = "Depth distrib.(50) / Accession" Or _
            G_Type = "Quality distrib.(5) / Accession" Then
                ' Initialise G1 and G2 for graphic page number
                If G_Pg = 1 Then
                    ' With one element per page, the page is the element itself: G_1 = G_2 =
                    ' Act_Acc, the rank chosen in Units or Chroms.
                    G_1 = Act_Acc
                    G_2 = Act_Acc
                Else
                    ' Page Pg covers ranks (Pg - 1) * G_Pg + 1 up to at most UNb. Example: UNb =
                    ' 25, G_Pg = 10, Pg = 3 gives G_1 = 21 and G_2 = 25.
                    G_1 = (Pg - 1) * G_Pg + 1
                    If G_1 + G_Pg > UNb Then
                        G_2 = UNb
                    Else
                        G_2 = G_1 + G_Pg - 1
                    End If
                End If
                ' Set label for 1 to 1 (The label is used the same for every graph type)
                L_Acc.Text = CStr(G_1) & " to " & CStr(G_2)

                '####################
                ' Detailled Display #
                '#########################################################################################

                ' Adds a new chat area for the types of graphs mentioned
                .ChartAreas.Add(G_Type)
                ' Format the Chart area
                .ChartAreas(G_Type).Visible = True
                .ChartAreas(G_Type).AxisX.IsLabelAutoFit = True
                .ChartAreas(G_Type).AxisY.IsLabelAutoFit = True
                .ChartAreas(G_Type).AxisX.LabelAutoFitMaxFontSize = 7        ' font size for graph chart area
                .ChartAreas(G_Type).AxisX.LabelAutoFitMinFontSize = 5        ' font size for graph chart area
                .ChartAreas(G_Type).AxisY.LabelAutoFitMaxFontSize = 8        ' font size for graph chart area
                ' Put the title
                Me.Chart1.Titles.Add(G_Type)
                Me.Chart1.Titles(1).DockingOffset = -3 ' (Facultative) 
                Me.Chart1.Titles(0).Visible = False         ' Not visible
                .ChartAreas(G_Type).InnerPlotPosition.X = 5
                .ChartAreas(G_Type).InnerPlotPosition.Y = 0
                .ChartAreas(G_Type).InnerPlotPosition.Width = 92
                .ChartAreas(G_Type).InnerPlotPosition.Height = 96

                ' Definition and initialisation of series
                .Series.Clear()


                '********************************
                If G_Type = "Alleles number / Accession" Then
                    ' Series are added in this order, which sets the stacking order of the columns
                    ' and their order in the legend. With Di_Ac True there are no 3A and 4A
                    ' series, and every later use of A3 and A4 is guarded by the same test.
                    If Not Di_Ac Then               ' In this case, It exists several alleles
                        A4 = "4A"
                        .Series.Add(A4)             ' Nb of Sites with 4 alleles
                        A3 = "3A"
                        .Series.Add(A3)             ' Nb of Sites with 3 alleles
                    End If
                    A2 = "2A"
                    .Series.Add(A2)         ' Nb of Sites with 2 alleles
                    A1 = "1A"
                    .Series.Add(A1)         ' Nb of Sites with 1 allele
                    ED = "ED"
                    .Series.Add(ED)             ' Nb of Sites with Empty Depth
                    MD = "MD"
                    .Series.Add(MD)             ' Nb of Sites with Multiple Depth
                    ' Definition of Multiple depth color series
                    .Series(MD).ChartArea = G_Type
                    .Series(MD).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(MD).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(MD).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(MD).Color = Color.Red                   ' Circle color
                    .Series(MD).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(MD).IsVisibleInLegend = True

                    ' Definition of Empty depth color series
                    .Series(ED).ChartArea = G_Type
                    .Series(ED).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(ED).XValueType = DataVisualization.Charting.ChartValueType.Int32
                    .Series(ED).YValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(ED).Color = Color.Orange               ' Circle color
                    .Series(ED).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(ED).IsVisibleInLegend = True

                    ' Definition of 1 Allele color series
                    .Series(A1).ChartArea = G_Type
                    .Series(A1).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(A1).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(A1).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(A1).Color = Color.Blue                   ' Circle color
                    .Series(A1).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(A1).IsVisibleInLegend = True

                    ' Definition of 2 Allele color series
                    .Series(A2).ChartArea = G_Type
                    .Series(A2).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(A2).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(A2).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(A2).Color = Color.Green ' Circle color
                    .Series(A2).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(A2).IsVisibleInLegend = True

                    ' Definition of 3 Allele color series  (if exists of course)
                    If Not Di_Ac Then               ' In this case, It exists several alleles
                        ' Definition of 3 Allele color series
                        .Series(A3).ChartArea = G_Type
                        .Series(A3).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                        .Series(A3).XValueType = DataVisualization.Charting.ChartValueType.String
                        .Series(A3).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(A3).Color = Color.Lime                   ' Circle color
                        .Series(A3).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(A3).IsVisibleInLegend = True

                        ' Definition of 4 Allele color series
                        .Series(A4).ChartArea = G_Type
                        .Series(A4).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                        .Series(A4).XValueType = DataVisualization.Charting.ChartValueType.String
                        .Series(A4).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(A4).Color = Color.Cyan              ' Circle color
                        .Series(A4).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(A4).IsVisibleInLegend = True

                    End If

                    ' Add data Value as series to the chart for accessions in Graph page
                    For I = G_1 To G_2
                        J = OUn(I)
                        If V_Abs.Checked Then
                            .Series(MD).Points.AddXY(CDbl(I), CDbl(Me.Ac(J).MD))  'the value in series with point =>ac,ch,val
                            .Series(ED).Points.AddXY(CDbl(I), CDbl(Me.Ac(J).ED))  'the value in series with point =>ac,ch,val
                            .Series(A1).Points.AddXY(CDbl(I), CDbl(Me.Ac(J).A1))  'the value in series with point =>ac,ch,val
                            .Series(A2).Points.AddXY(CDbl(I), CDbl(Me.Ac(J).A2))  'the value in series with point =>ac,ch,val
                            If Not Di_Ac Then   ' three or four alleles can exist
                                .Series(A3).Points.AddXY(CDbl(I), CDbl(Me.Ac(J).A3))  'the value in series with point =>ac,ch,val
                                .Series(A4).Points.AddXY(CDbl(I), CDbl(Me.Ac(J).A4))  'the value in series with point =>ac,ch,val
                            End If
                        ElseIf V_Percent.Checked Then
                            ' This is a Double division, so a Tot of 0 gives NaN rather than an
                            ' error.
                            .Series(MD).Points.AddXY(CDbl(I), (CDbl(Me.Ac(J).MD) / CDbl(Me.Ac(J).Tot)) * 100)  'the value in series with point =>ac,ch,val
                            .Series(ED).Points.AddXY(CDbl(I), (CDbl(Me.Ac(J).ED) / CDbl(Me.Ac(J).Tot)) * 100)  'the value in series with point =>ac,ch,val
                            .Series(A1).Points.AddXY(CDbl(I), (CDbl(Me.Ac(J).A1) / CDbl(Me.Ac(J).Tot)) * 100)  'the value in series with point =>ac,ch,val
                            .Series(A2).Points.AddXY(CDbl(I), (CDbl(Me.Ac(J).A2) / CDbl(Me.Ac(J).Tot)) * 100)  'the value in series with point =>ac,ch,val
                            If Not Di_Ac Then   ' three or four alleles can exist
                                .Series(A3).Points.AddXY(CDbl(I), (CDbl(Me.Ac(J).A3) / CDbl(Me.Ac(J).Tot)) * 100)  'the value in series with point =>ac,ch,val
                                .Series(A4).Points.AddXY(CDbl(I), (CDbl(Me.Ac(J).A4) / CDbl(Me.Ac(J).Tot)) * 100)  'the value in series with point =>ac,ch,val
                            End If
                        End If
                    Next I
                    ' Addition of AxisLabel
                    For I = G_1 To G_2
                        J = OUn(I)
                        ' Labels are attached to the points of the MD series; point 0 is rank G_1,
                        ' hence I - G_1. The stacked series share their X values, so one set of
                        ' labels covers each column.
                        .Series(MD).Points(I - G_1).AxisLabel = UName(J)
                    Next I

                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    ' This leaves one empty slot on each side of the columns: ranks 21 to 25 give
                    ' an axis from 20 to 26.
                    .ChartAreas(G_Type).AxisX.Minimum = G_1 - 1         ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.Maximum = G_2 + 1         ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.Interval = 1             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.MaximumAutoSize = 10          ' Used to fixe to 10% the size of the biggest axis label
                    .ChartAreas(G_Type).AxisX.TextOrientation = TextOrientation.Auto
                    .ChartAreas(G_Type).AxisX.LabelStyle.TruncatedLabels = False
                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        ' AxisY.Maximum is fixed only when Mx_V is above 1. Mx_V is 0 after
                        ' loading, and 1 is the floor set by Mx_Val_Validating; both leave the
                        ' axis automatic.
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        ' Prt comes from Mx_Perc, from 5 to 100 in steps of 5.
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If

                    '********************************
                ElseIf G_Type = "Depth distrib.(5) / Accession" Then
                    ' Adds a new series for each Accession in page
                    For I = G_1 To G_2
                        J = OUn(I)
                        S5 = UName(J)
                        ' The series is named after the accession, and series names must be unique
                        ' within the chart, so two accessions with the same name cannot share a
                        ' page.
                        .Series.Add(S5)                      ' Add a Series coresponding to Accession
                        .Series(S5).ChartArea = G_Type       ' Add the chart area as series
                        .Series(S5).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        .Series(S5).XValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).YValueType = DataVisualization.Charting.ChartValueType.Single
                        ' This keeps the index passed to Couleurs at 29 or below by stepping back
                        ' 28 at a time: 30 gives 2, 57 gives 29, 58 gives 2. Accessions above 29
                        ' reuse the colours of indices 2 to 29.
                        If J > 29 Then
                            AC = J
                            Do While AC > 29
                                AC -= (29 - 1)
                            Loop
                            .Series(S5).Color = Couleurs(AC)            ' Circle color
                        Else
                            .Series(S5).Color = Couleurs(J)             ' Circle color
                        End If
                        .Series(S5).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(S5).IsVisibleInLegend = True
                    Next I

                    ' Add data Value as series to the chart for accessions in Graph page
                    For I = G_1 To G_2
                        J = OUn(I)
                        If V_Abs.Checked Then                 ' Nb of Values
                            ' 201 bins, 0 to 200, each drawn at the centre of its 5-wide step: bin
                            ' 0 at 2.5, bin 3 at 17.5.
                            For SMJ = 0 To 200
                                .Series(UName(J)).Points.AddXY((SMJ * 5) + 2.5, CDbl(Me.Ac(J).D5(SMJ))) 'the value in series with point =>ac,ch,val
                            Next SMJ
                        ElseIf V_Percent.Checked Then ' # Percent (%)
                            For SMJ = 0 To 200
                                ' Percentages here are taken of VD. A VD of 0 gives NaN or
                                ' infinite points rather than an error.
                                .Series(UName(J)).Points.AddXY((SMJ * 5) + 2.5, CDbl(Me.Ac(J).D5(SMJ)) / CDbl(Me.Ac(J).VD) * 100) 'the value in series with point =>ac,ch,val
                            Next SMJ
                        End If
                    Next I
                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    .ChartAreas(G_Type).AxisX.Minimum = 0                   ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.Maximum = 200 * 5             ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount
                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If

                    '********************************
                ElseIf G_Type = "Depth distrib.(50) / Accession" Then
                    ' Adds a new series for each Accession in page
                    For I = G_1 To G_2
                        J = OUn(I)
                        S5 = UName(J)
                        .Series.Add(S5)                      ' Add a Series coresponding to Accession
                        .Series(S5).ChartArea = G_Type       ' Add the chart area as series
                        .Series(S5).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        .Series(S5).XValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).YValueType = DataVisualization.Charting.ChartValueType.Single
                        If J > 29 Then
                            AC = J
                            Do While AC > 29
                                AC -= (29 - 1)
                            Loop
                            .Series(S5).Color = Couleurs(AC)            ' Circle color
                        Else
                            .Series(S5).Color = Couleurs(J)             ' Circle color
                        End If
                        .Series(S5).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(S5).IsVisibleInLegend = True
                    Next I

                    ' Add data Value as series to the chart for accessions in Graph page
                    For I = G_1 To G_2
                        J = OUn(I)
                        If V_Abs.Checked Then                 ' Nb of Values
                            ' 101 bins, each drawn at the centre of its 50-wide step: bin 0 at 25,
                            ' bin 2 at 125.
                            For SMJ = 0 To 100
                                .Series(UName(J)).Points.AddXY((SMJ * 50) + 25, CDbl(Me.Ac(J).D50(SMJ)))
                            Next SMJ
                        ElseIf V_Percent.Checked Then ' # Percent (%)
                            For SMJ = 0 To 100
                                .Series(UName(J)).Points.AddXY((SMJ * 50) + 25, CDbl(Me.Ac(J).D50(SMJ)) / CDbl(Me.Ac(J).VD) * 100)
                            Next SMJ
                        End If
                    Next I
                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    .ChartAreas(G_Type).AxisX.Minimum = 0                   ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.Maximum = 50 * 100            ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount
                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If

                    '********************************
                ElseIf G_Type = "Quality distrib.(5) / Accession" Then
                    ' Adds a new series for each Accession in page
                    For I = G_1 To G_2
                        J = OUn(I)
                        S5 = UName(J)
                        .Series.Add(S5)                      ' Add a Series coresponding to Accession
                        .Series(S5).ChartArea = G_Type       ' Add the chart area as series
                        .Series(S5).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        .Series(S5).XValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).YValueType = DataVisualization.Charting.ChartValueType.Single
                        If J > 29 Then
                            AC = J
                            Do While AC > 29
                                AC -= (29 - 1)
                            Loop
                            .Series(S5).Color = Couleurs(AC)            ' Circle color
                        Else
                            .Series(S5).Color = Couleurs(J)             ' Circle color
                        End If
                        .Series(S5).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(S5).IsVisibleInLegend = True
                    Next I

                    ' Add data Value as series to the chart for accessions in Graph page
                    For I = G_1 To G_2
                        J = OUn(I)
                        If V_Abs.Checked Then                 ' Nb of Values
                            ' 21 quality bins drawn at step centres: bin 0 at 2.5, bin 20 at
                            ' 102.5. Without the accession quality section the bins stay at 0.
                            For SMJ = 0 To 20
                                .Series(UName(J)).Points.AddXY((SMJ * 5) + 2.5, CDbl(Me.Ac(J).DQ(SMJ)))
                            Next SMJ
                        ElseIf V_Percent.Checked Then ' # Percent (%)
                            For SMJ = 0 To 20
                                .Series(UName(J)).Points.AddXY((SMJ * 5) + 2.5, CDbl(Me.Ac(J).DQ(SMJ)) / CDbl(Me.Ac(J).SQ) * 100)
                            Next SMJ
                        End If
                    Next I
                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    .ChartAreas(G_Type).AxisX.Minimum = 0                   ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.Maximum = 20 * 5              ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount
                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If
                End If

                '############################
                ' Graphics by Chromosomes  #
                '#####################################################################################
            ElseIf G_Type = "Sites / Number of Accession" Or G_Type = "Depth distrib.(5) / Chromosome" Or G_Type = "Depth distrib.(50) / Chromosome" Or _
            G_Type = "Quality distrib.(5) / Chromosome" Or G_Type = "Alleles number / Chromosome" Or G_Type = "Alleles number sites / Chromosome" Then
                ' Initialise G1 and G2 for graphic page number
                If G_Pg = 1 Then
                    G_1 = Act_Acc
                    G_2 = Act_Acc
                Else
                    ' Same paging as for accessions, bounded by NbChr. Example: NbChr = 12, G_Pg =
                    ' 5, Pg = 3 gives G_1 = 11 and G_2 = 12.
                    G_1 = (Pg - 1) * G_Pg + 1
                    If G_1 + G_Pg > NbChr Then
                        G_2 = NbChr
                    Else
                        G_2 = G_1 + G_Pg - 1
                    End If
                End If
                ' Set label for 1 to 1 (The label is used the same for every graph type)
                L_Acc.Text = CStr(G_1) & " to " & CStr(G_2)

                '####################
                ' Detailled Display #
                '#########################################################################################
                ' Adds a new chat area for the types of graphs mentioned
                .ChartAreas.Add(G_Type)
                ' Format the Chart area
                .ChartAreas(G_Type).Visible = True
                .ChartAreas(G_Type).AxisX.IsLabelAutoFit = True
                .ChartAreas(G_Type).AxisY.IsLabelAutoFit = True
                .ChartAreas(G_Type).AxisX.LabelAutoFitMaxFontSize = 7        ' font size for graph chart area
                .ChartAreas(G_Type).AxisY.LabelAutoFitMaxFontSize = 8        ' font size for graph chart area

                ' Put the title
                .Titles.Add(G_Type)
                .Titles(0).DockedToChartArea = G_Type
                .Titles(0).Docking = Docking.Top
                Me.Chart1.Titles(1).DockingOffset = -3 ' (Facultative)
                .Titles(0).Visible = False   ' Not visible
                .ChartAreas(G_Type).InnerPlotPosition.X = 5
                .ChartAreas(G_Type).InnerPlotPosition.Y = 0
                .ChartAreas(G_Type).InnerPlotPosition.Width = 92
                .ChartAreas(G_Type).InnerPlotPosition.Height = 96

                ' Definition and initialisation of series
                .Series.Clear()

                If G_Type = "Sites / Number of Accession" Then
                    For J = G_1 To G_2
                        ' OChr turns rank J into the index in Ch, and that index also picks the
                        ' colour.
                        AC = OChr(J)                  ' Used to identify Positions in Parameters array
                        ' Series names are chromosome names and must be unique within the chart.
                        S5 = Ch(AC).b           ' Nom de la série représentant le chromosome (identifier accession)
                        .Series.Add(S5)         ' Ajoute une nouvelle série
                        .Series(S5).ChartArea = G_Type        ' Ajoute une zone avec un axe de graduations
                        .Series(S5).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        .Series(S5).XValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).Color = Couleurs(AC)                ' Circle color
                        .Series(S5).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(S5).IsVisibleInLegend = True
                    Next J  ' AC ->Real number of the chromosome
                    ' Add values to the new serie, one for each position selected in parameters
                    For J = G_1 To G_2
                        AC = OChr(J)                  ' Used to identify Positions in Parameters array
                        S5 = Ch(AC).b           ' Nom de la série représentant le chromosome (identifier accession)
                        If V_Abs.Checked Then                 ' Nb of Values
                            ' X runs from 1 to UNb while Y reads CAcc from UNb down to 1. The
                            ' curve is therefore the number of sites present in at least UNb, UNb
                            ' - 1, ... 1 accessions. With CAcc(1..3) = 10, 5, 2 the points are (1,
                            ' 2), (2, 5), (3, 10).
                            For SMJ = 1 To UNb
                                .Series(S5).Points.AddXY(CDbl(SMJ), CDbl(Ch(AC).CAcc(UNb - SMJ + 1)))
                            Next SMJ
                        ElseIf V_Percent.Checked Then ' # Percent (%)
                            For SMJ = 1 To UNb
                                ' SAcc includes Acc(0), the sites present in no accession, so the
                                ' last point stays below 100% whenever Acc(0) > 0. Example: Acc(0)
                                ' = 10 and CAcc(1) = 90 give 90%.
                                .Series(S5).Points.AddXY(CDbl(SMJ), CDbl(Ch(AC).CAcc(UNb - SMJ + 1)) / CDbl(Ch(AC).SAcc) * 100)
                            Next SMJ
                        End If
                    Next J

                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    .ChartAreas(G_Type).AxisX.Minimum = 1               ' Used for the distance from the axis of ordinate of the graph
                    .ChartAreas(G_Type).AxisX.Maximum = UNb             ' Used for the distance from the axis of ordinate of the graph
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount
                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If

                    ' Addition of the AxisLabel value with the number of accessions
                    For SMJ = 0 To UNb - 1
                        ' S5 still holds the last chromosome of the page from the loop above. Its
                        ' points are labelled UNb down to 1, matching the reversed reading of
                        ' CAcc.
                        .Series(S5).Points(SMJ).AxisLabel = CStr(UNb - SMJ)
                    Next SMJ

                    '*************************************************
                ElseIf G_Type = "Depth distrib.(5) / Chromosome" Then
                    For J = G_1 To G_2
                        AC = OChr(J)          ' Used to identify Positions in Parameters array
                        S5 = Ch(AC).b   ' Nom de la série représentant le chromosome (identifier accession)
                        .Series.Add(S5)              ' Ajoute une nouvelle série
                        .Series(S5).ChartArea = G_Type     ' Ajoute une zone avec un axe de graduations
                        .Series(S5).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        .Series(S5).XValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).Color = Couleurs(AC)                ' Circle color
                        .Series(S5).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(S5).IsVisibleInLegend = True
                    Next J
                    ' Add values to the new serie, one for each position selected in parameters
                    For J = G_1 To G_2
                        AC = OChr(J)                  ' Used to identify Positions in Parameters array
                        S5 = Ch(AC).b           ' Nom de la série représentant le chromosome (identifier accession)
                        If V_Abs.Checked Then                 ' Nb of Values
                            For SMJ = 0 To 200
                                .Series(S5).Points.AddXY((SMJ * 5) + 2.5, CDbl(Ch(AC).D5(SMJ)))
                            Next SMJ
                        ElseIf V_Percent.Checked Then ' # Percent (%)
                            For SMJ = 0 To 200
                                ' Percentages use SD5, the sum of this chromosome's 201 bins, so
                                ' one curve's points add up to 100.
                                .Series(S5).Points.AddXY((SMJ * 5) + 2.5, CDbl(Ch(AC).D5(SMJ)) / CDbl(Ch(AC).SD5) * 100)
                            Next SMJ
                        End If
                    Next J

                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    .ChartAreas(G_Type).AxisX.Minimum = 0       ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.Maximum = 200 * 5        ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount
                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If

                    '*************************************************
                ElseIf G_Type = "Depth distrib.(50) / Chromosome" Then
                    For J = G_1 To G_2
                        AC = OChr(J)          ' Used to identify Positions in Parameters array
                        S5 = Ch(AC).b         ' Nom de la série représentant le chromosome (identifier accession)
                        .Series.Add(S5)              ' Ajoute une nouvelle série
                        .Series(S5).ChartArea = G_Type     ' Ajoute une zone avec un axe de graduations
                        .Series(S5).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        .Series(S5).XValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).Color = Couleurs(AC)                ' Circle color
                        .Series(S5).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(S5).IsVisibleInLegend = True
                    Next J
                    ' Add values to the new serie, one for each position selected in parameters
                    For J = G_1 To G_2
                        AC = OChr(J)                  ' Used to identify Positions in Parameters array
                        S5 = Ch(AC).b           ' Nom de la série représentant le chromosome (identifier accession)
                        If V_Abs.Checked Then                 ' Nb of Values
                            For SMJ = 0 To 100
                                .Series(S5).Points.AddXY((SMJ * 50) + 25, CDbl(Ch(AC).D50(SMJ)))
                            Next SMJ
                        ElseIf V_Percent.Checked Then ' # Percent (%)
                            For SMJ = 0 To 100
                                ' SD50 is the sum of the 101 bins, so one curve's points add up to
                                ' 100.
                                .Series(S5).Points.AddXY((SMJ * 50) + 25, CDbl(Ch(AC).D50(SMJ)) / CDbl(Ch(AC).SD50) * 100)
                            Next SMJ
                        End If
                    Next J

                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    .ChartAreas(G_Type).AxisX.Minimum = 0       ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.Maximum = 50 * 100         ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount
                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If

                    '*************************************************
                ElseIf G_Type = "Quality distrib.(5) / Chromosome" Then
                    For J = G_1 To G_2
                        AC = OChr(J)          ' Used to identify Positions in Parameters array
                        S5 = Ch(AC).b         ' Nom de la série représentant le chromosome (identifier accession)
                        .Series.Add(S5)              ' Ajoute une nouvelle série
                        .Series(S5).ChartArea = G_Type     ' Ajoute une zone avec un axe de graduations
                        .Series(S5).ChartType = DataVisualization.Charting.SeriesChartType.FastLine
                        .Series(S5).XValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(S5).Color = Couleurs(AC)                ' Circle color
                        .Series(S5).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(S5).IsVisibleInLegend = True
                    Next J
                    ' Add values to the new serie, one for each position selected in parameters
                    For J = G_1 To G_2
                        AC = OChr(J)                  ' Used to identify Positions in Parameters array
                        S5 = Ch(AC).b           ' Nom de la série représentant le chromosome (identifier accession)
                        If V_Abs.Checked Then                 ' Nb of Values
                            For SMJ = 0 To 20
                                .Series(S5).Points.AddXY((SMJ * 5) + 2.5, CDbl(Ch(AC).DQ(SMJ)))
                            Next SMJ
                        ElseIf V_Percent.Checked Then ' # Percent (%)
                            For SMJ = 0 To 20
                                ' SQ is the sum of the 21 quality bins, so one curve's points add
                                ' up to 100.
                                .Series(S5).Points.AddXY((SMJ * 5) + 2.5, CDbl(Ch(AC).DQ(SMJ)) / CDbl(Ch(AC).SQ) * 100)
                            Next SMJ
                        End If
                    Next J

                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    .ChartAreas(G_Type).AxisX.Minimum = 0   ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.Maximum = 20 * 5   ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.IntervalAutoMode = IntervalAutoMode.VariableCount
                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If

                    '*************************************************
                ElseIf G_Type = "Alleles number / Chromosome" Then
                    ' Without the option that keeps all sites, no 3- and 4-allele series are
                    ' built, and A3 and A4 were loaded as 0.
                    If Not Di_St Then               ' In this case, It exists several alleles
                        A4 = "S4A"
                        .Series.Add(A4)             ' Nb of Sites with 4 alleles
                        A3 = "S3A"
                        .Series.Add(A3)             ' Nb of Sites with 3 alleles
                    End If
                    A2 = "S2A"
                    .Series.Add(A2)         ' Nb of Sites with 2 alleles
                    A1 = "S1A"
                    .Series.Add(A1)         ' Nb of Sites with 1 allele
                    ED = "ES"
                    .Series.Add(ED)             ' Nb of Empty Sites
                    ' Definition of Empty sites color series
                    .Series(ED).ChartArea = G_Type
                    .Series(ED).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(ED).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(ED).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(ED).Color = Color.Orange               ' Circle color
                    .Series(ED).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(ED).IsVisibleInLegend = True
                    ' Definition of 1 Allele color series
                    .Series(A1).ChartArea = G_Type
                    .Series(A1).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(A1).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(A1).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(A1).Color = Color.Blue                   ' Circle color
                    .Series(A1).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(A1).IsVisibleInLegend = True
                    ' Definition of 2 Allele color series
                    .Series(A2).ChartArea = G_Type
                    .Series(A2).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(A2).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(A2).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(A2).Color = Color.Green ' Circle color
                    .Series(A2).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(A2).IsVisibleInLegend = True
                    ' Definition of 3 Allele color series  (if exists of course)
                    If Not Di_St Then               ' In this case, It exists several alleles
                        ' Definition of 3 Allele color series
                        .Series(A3).ChartArea = G_Type
                        .Series(A3).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                        .Series(A3).XValueType = DataVisualization.Charting.ChartValueType.String
                        .Series(A3).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(A3).Color = Color.Violet                   ' Circle color
                        .Series(A3).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(A3).IsVisibleInLegend = True
                        ' Definition of 4 Allele color series
                        .Series(A4).ChartArea = G_Type
                        .Series(A4).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                        .Series(A4).XValueType = DataVisualization.Charting.ChartValueType.String
                        .Series(A4).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(A4).Color = Color.Cyan              ' Circle color
                        .Series(A4).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(A4).IsVisibleInLegend = True
                    End If
                    ' Add data Value as series to the chart for Chromosomes in Graph page
                    For I = G_1 To G_2
                        J = OChr(I)
                        S5 = Ch(J).b
                        If V_Abs.Checked Then
                            ' Here the ED variable names the empty-sites series "ES", fed with ES.
                            ' X is the rank, so the columns line up with the labels set below.
                            .Series(ED).Points.AddXY(CDbl(I), CDbl(Ch(J).ES))  'the value in series with point =>ac,ch,val
                            .Series(A1).Points.AddXY(CDbl(I), CDbl(Ch(J).A1))  'the value in series with point =>ac,ch,val
                            .Series(A2).Points.AddXY(CDbl(I), CDbl(Ch(J).A2))  'the value in series with point =>ac,ch,val
                            If Not Di_St Then   ' three or four alleles can exist
                                .Series(A3).Points.AddXY(CDbl(I), CDbl(Ch(J).A3))  'the value in series with point =>ac,ch,val
                                .Series(A4).Points.AddXY(CDbl(I), CDbl(Ch(J).A4))  'the value in series with point =>ac,ch,val
                            End If
                        ElseIf V_Percent.Checked Then
                            .Series(ED).Points.AddXY(CDbl(I), (CDbl(Ch(J).ES) / CDbl(Ch(J).TotA)) * 100)  'the value in series with point =>ac,ch,val
                            .Series(A1).Points.AddXY(CDbl(I), (CDbl(Ch(J).A1) / CDbl(Ch(J).TotA)) * 100)  'the value in series with point =>ac,ch,val
                            .Series(A2).Points.AddXY(CDbl(I), (CDbl(Ch(J).A2) / CDbl(Ch(J).TotA)) * 100)  'the value in series with point =>ac,ch,val
                            If Not Di_St Then   ' three or four alleles can exist
                                .Series(A3).Points.AddXY(CDbl(I), (CDbl(Ch(J).A3) / CDbl(Ch(J).TotA)) * 100)  'the value in series with point =>ac,ch,val
                                .Series(A4).Points.AddXY(CDbl(I), (CDbl(Ch(J).A4) / CDbl(Ch(J).TotA)) * 100)  'the value in series with point =>ac,ch,val
                            End If
                        End If
                    Next I
                    ' Addition of AxisLabel
                    For I = G_1 To G_2
                        J = OChr(I)
                        S5 = Ch(J).b
                        ' Labels go on the points of the empty-sites series; point 0 is rank G_1.
                        .Series(ED).Points(I - G_1).AxisLabel = Ch(J).b
                    Next I

                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    .ChartAreas(G_Type).AxisX.Minimum = G_1 - 1         ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.Maximum = G_2 + 1         ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.Interval = 1             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.MaximumAutoSize = 10          ' Used to fixe to 10% the size of the biggest axis label
                    .ChartAreas(G_Type).AxisX.TextOrientation = TextOrientation.Auto
                    .ChartAreas(G_Type).AxisX.LabelStyle.TruncatedLabels = False

                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If

                ElseIf G_Type = "Alleles number sites / Chromosome" Then
                    ' The columns come from the depth classes D1 to D4 of the sites/accessions
                    ' section, shown under the series names 1A to 4A. Whether 3A and 4A exist
                    ' follows Di_Ac.
                    If Not Di_Ac Then               ' In this case, It exists several alleles
                        A4 = "4A"
                        .Series.Add(A4)             ' Nb of Sites with 4 alleles
                        A3 = "3A"
                        .Series.Add(A3)             ' Nb of Sites with 3 alleles
                    End If
                    A2 = "2A"
                    .Series.Add(A2)         ' Nb of Sites with 2 alleles
                    A1 = "1A"
                    .Series.Add(A1)         ' Nb of Sites with 1 allele
                    ED = "ED"
                    .Series.Add(ED)             ' Nb of Sites with Empty Depth
                    MD = "MD"
                    .Series.Add(MD)             ' Nb of Sites with Multiple Depth
                    ' Definition of Multiple depth color series
                    .Series(MD).ChartArea = G_Type
                    .Series(MD).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(MD).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(MD).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(MD).Color = Color.Red                   ' Circle color
                    .Series(MD).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(MD).IsVisibleInLegend = True
                    ' Definition of Empty depth color series
                    .Series(ED).ChartArea = G_Type
                    .Series(ED).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(ED).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(ED).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(ED).Color = Color.Orange               ' Circle color
                    .Series(ED).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(ED).IsVisibleInLegend = True
                    ' Definition of 1 Allele color series
                    .Series(A1).ChartArea = G_Type
                    .Series(A1).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(A1).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(A1).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(A1).Color = Color.Blue                   ' Circle color
                    .Series(A1).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(A1).IsVisibleInLegend = True
                    ' Definition of 2 Allele color series
                    .Series(A2).ChartArea = G_Type
                    .Series(A2).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                    .Series(A2).XValueType = DataVisualization.Charting.ChartValueType.String
                    .Series(A2).YValueType = DataVisualization.Charting.ChartValueType.Single
                    .Series(A2).Color = Color.Green ' Circle color
                    .Series(A2).YAxisType = DataVisualization.Charting.AxisType.Primary
                    .Series(A2).IsVisibleInLegend = True
                    ' Definition of 3 Allele color series  (if exists of course)
                    If Not Di_Ac Then               ' In this case, It exists several alleles
                        ' Definition of 3 Allele color series
                        .Series(A3).ChartArea = G_Type
                        .Series(A3).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                        .Series(A3).XValueType = DataVisualization.Charting.ChartValueType.String
                        .Series(A3).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(A3).Color = Color.Violet                   ' Circle color
                        .Series(A3).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(A3).IsVisibleInLegend = True
                        ' Definition of 4 Allele color series
                        .Series(A4).ChartArea = G_Type
                        .Series(A4).ChartType = DataVisualization.Charting.SeriesChartType.StackedColumn
                        .Series(A4).XValueType = DataVisualization.Charting.ChartValueType.String
                        .Series(A4).YValueType = DataVisualization.Charting.ChartValueType.Single
                        .Series(A4).Color = Color.Cyan              ' Circle color
                        .Series(A4).YAxisType = DataVisualization.Charting.AxisType.Primary
                        .Series(A4).IsVisibleInLegend = True
                    End If
                    ' Add data Value as series to the chart for Chromosomes in Graph page
                    For I = G_1 To G_2
                        J = OChr(I)
                        S5 = Ch(J).b
                        If V_Abs.Checked Then
                            .Series(MD).Points.AddXY(CDbl(I), CDbl(Ch(J).MD))  'the value in series with point =>ac,ch,val
                            .Series(ED).Points.AddXY(CDbl(I), CDbl(Ch(J).ED))  'the value in series with point =>ac,ch,val
                            .Series(A1).Points.AddXY(CDbl(I), CDbl(Ch(J).D1))  'the value in series with point =>ac,ch,val
                            .Series(A2).Points.AddXY(CDbl(I), CDbl(Ch(J).D2))  'the value in series with point =>ac,ch,val
                            If Not Di_Ac Then   ' three or four alleles can exist
                                .Series(A3).Points.AddXY(CDbl(I), CDbl(Ch(J).D3))  'the value in series with point =>ac,ch,val
                                .Series(A4).Points.AddXY(CDbl(I), CDbl(Ch(J).D4))  'the value in series with point =>ac,ch,val
                            End If
                        ElseIf V_Percent.Checked Then
                            ' Example: MD 5, ED 15, D1 40, D2 30, D3 6, D4 4 gives TotD = 100, so
                            ' each value reads directly as a percent.
                            .Series(MD).Points.AddXY(CDbl(I), (CDbl(Ch(J).MD) / CDbl(Ch(J).TotD)) * 100)  'the value in series with point =>ac,ch,val
                            .Series(ED).Points.AddXY(CDbl(I), (CDbl(Ch(J).ED) / CDbl(Ch(J).TotD)) * 100)  'the value in series with point =>ac,ch,val
                            .Series(A1).Points.AddXY(CDbl(I), (CDbl(Ch(J).D1) / CDbl(Ch(J).TotD)) * 100)  'the value in series with point =>ac,ch,val
                            .Series(A2).Points.AddXY(CDbl(I), (CDbl(Ch(J).D2) / CDbl(Ch(J).TotD)) * 100)  'the value in series with point =>ac,ch,val
                            If Not Di_Ac Then   ' three or four alleles can exist
                                .Series(A3).Points.AddXY(CDbl(I), (CDbl(Ch(J).D3) / CDbl(Ch(J).TotD)) * 100)  'the value in series with point =>ac,ch,val
                                .Series(A4).Points.AddXY(CDbl(I), (CDbl(Ch(J).D4) / CDbl(Ch(J).TotD)) * 100)  'the value in series with point =>ac,ch,val
                            End If
                        End If
                    Next I
                    ' Addition of AxisLabel
                    For I = G_1 To G_2
                        J = OChr(I)
                        S5 = Ch(J).b
                        .Series(MD).Points(I - G_1).AxisLabel = Ch(J).b
                    Next I

                    ' Format of the chart areas made of series
                    .ChartAreas(G_Type).AxisX.MajorGrid.Enabled = True      ' Display of axis between each Unit
                    .ChartAreas(G_Type).AxisX.Minimum = G_1 - 1         ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.Maximum = G_2 + 1         ' Used for the distance from the axis of ordinate of the graph 
                    .ChartAreas(G_Type).AxisX.RoundAxisValues()             ' Round values for the X axis
                    .ChartAreas(G_Type).AxisX.Interval = 1             ' Round values for the X axis
                    ' Minimum for the ordinates axis
                    .ChartAreas(G_Type).AxisY.Minimum = 0
                    ' if absolute scale is chosen
                    If V_Abs.Checked Then   ' Nb of Values
                        ' Definition of the Maximum value printed on Graph
                        .ChartAreas(G_Type).AxisY.MajorGrid.IntervalType = DateTimeIntervalType.Number           ' "Automatic" or "Number
                        If Mx_V > 1 Then .ChartAreas(G_Type).AxisY.Maximum = Mx_V
                    ElseIf V_Percent.Checked Then ' # Percent (%)
                        .ChartAreas(G_Type).AxisY.Interval = 10
                        .ChartAreas(G_Type).AxisY.Maximum = Prt
                    End If
                End If
            End If

            ' Generalities
            ' Draw Tickmark lines with no angles
            .ChartAreas(G_Type).AxisX.LabelStyle.Angle = 0
            .ChartAreas(G_Type).AxisY.LabelStyle.Angle = 0

            ' Format the Legend
            .Legends(0).TextWrapThreshold = 10          ' Where the legend text goes to next row (this is useful when using Docking Left or Right to make the box narrow)
            .Legends(0).Alignment = StringAlignment.Center
            .Legends(0).Docking = Docking.Bottom
            .Legends(0).LegendStyle = LegendStyle.Table
            .Legends(0).IsDockedInsideChartArea = False
            ' The designer docked the legend to ChartArea1, which ChartAreas.Clear removed. The
            ' reference is dropped, and the legend is placed relative to the whole chart.
            .Legends(0).DockedToChartArea = Nothing
            .Legends(0).Position.Auto = True
            .Legends(0).Docking = Docking.Bottom
            .Legends(0).IsTextAutoFit = True
            .Legends(0).IsDockedInsideChartArea = False
        End With        ' End of With Chart1
    End Sub

    ''' <summary>
    ''' Act_Acc is shared by Units and Chroms. Whichever changed last sets the rank that DrawG shows
    ''' when G_Pg is 1.
    ''' </summary>
    Private Sub Chroms_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Chroms.SelectedIndexChanged
        ' If no file is selected then exit
        Act_Acc = Chroms.SelectedIndex + 1
        ' Pg follows the rank, so M_Prev and M_Next can test their bounds on Pg when one element
        ' is shown per page.
        Pg = Act_Acc
        If Not G_Init Then Exit Sub
        DrawG()
    End Sub

    ' Set the type of diagram
    Private Sub D_Type_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles D_Type.SelectedIndexChanged
        Dim I As Integer

        ' Re-selecting the type already shown leaves the page settings untouched. With Option
        ' Compare Text the comparison ignores case.
        If G_Type = D_Type.SelectedItem Then Exit Sub       ' No treatment if no delta is found between previously selected and new graphic type

        G_Type = CType(D_Type.SelectedItem, String)    ' Set the same value for all the types

        ' all values disabled
        V_Type.Enabled = False
        V_Type.Visible = False
        Units.Enabled = False
        ' Below, Prt from 5 to 100 maps to Mx_Perc index 0 to 19: 100 gives 19, 25 gives 4. Before
        ' any load Prt is 0, which gives -1 and clears the selection. A changed index raises
        ' Mx_Perc_SelectedIndexChanged, which redraws.
        Chroms.Enabled = False
        ' set values for % and Absolute angle
        Mx_Perc.SelectedIndex = CInt(Prt / 5 - 1)

        If G_Type = "Alleles number / Accession" Or G_Type = "Depth distrib.(5) / Accession" Or G_Type = "Depth distrib.(50) / Accession" Or _
        G_Type = "Quality distrib.(5) / Accession" Then
            ' Initialise Page number combobox
            With ACC_Page
                .Items.Clear()
                ' For accession graphs, the page-size list runs from 1 to UNb.
                For I = 1 To UNb
                    .Items.Add(I)
                Next I
            End With
            If G_Type = "Alleles number / Accession" Then
                V_Type.Enabled = True
                V_Type.Visible = True
                Mx_Val.Text = CStr(Mx_V)
                Pg = 1
                G_1 = 1
                G_2 = UNb
            Else
                V_Type.Enabled = True
                V_Type.Visible = True
                Mx_Val.Text = CStr(Mx_V)
            End If
            ' The last item puts all accessions on one page. This raises
            ' ACC_Page_SelectedIndexChanged, which sets G_Pg and redraws once G_Init is True;
            ' G_Type has already been updated by then.
            ACC_Page.SelectedIndex = UNb - 1
        ElseIf G_Type = "Sites / Number of Accession" Or G_Type = "Depth distrib.(5) / Chromosome" Or G_Type = "Depth distrib.(50) / Chromosome" Or _
        G_Type = "Quality distrib.(5) / Chromosome" Or G_Type = "Alleles number / Chromosome" Or G_Type = "Alleles number sites / Chromosome" Then
            ' Initialise Page number combobox
            With ACC_Page
                .Items.Clear()
                For I = 1 To NbChr
                    .Items.Add(I)
                Next I
            End With
            If G_Type = "Sites / Number of Accession" Then
                V_Type.Enabled = True
                V_Type.Visible = True
                Mx_Val.Text = CStr(Mx_V)
                Pg = 1
                ACC_Page.SelectedIndex = NbChr - 1
                G_1 = 1
                G_2 = NbChr
            Else
                V_Type.Enabled = True
                V_Type.Visible = True
                Mx_Val.Text = CStr(Mx_V)
            End If
            ' The last item puts all chromosomes on one page, and it triggers the same handler and
            ' redraw as for accessions.
            ACC_Page.SelectedIndex = NbChr - 1
        End If
        If Not G_Init Then Exit Sub
    End Sub

    ' Used for treatment of selection from Units combobox
    Private Sub Units_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Units.SelectedIndexChanged
        ' If no file is selected then exit
        Act_Acc = Units.SelectedIndex + 1
        ' Units is sorted, so index + 1 is the rank that DrawG maps through OUn. Pg follows it for
        ' the same reason as in Chroms_SelectedIndexChanged.
        Pg = Act_Acc
        If Not G_Init Then Exit Sub
        DrawG()
    End Sub

    ''' <summary>
    ''' Procedure used to read global data file
    ''' </summary>
    ''' <param name="Retour">Returncode of the function</param>
    ''' <remarks></remarks>
    Private Sub Read_Global_Stats(ByRef Retour As Integer)

        Dim I, SumAcc As Integer            ' Number of loop
        Dim Di_Ap As Boolean = True         ' Set true if the treatment for element with several alleles is asked

        ' G_Init stays False while the comboboxes are refilled below, so the SelectedIndexChanged
        ' handlers they raise only store values and do not draw. DrawG sets it back to True at the
        ' end of a successful load.
        G_Init = False
        FichId.Enabled = False
        ListVar.Enabled = False
        ' File number 1 is fixed, so no other file may be open under that number while this runs.
        ' The open happens before On Error GoTo LEnd, so a failure to open is raised to the caller
        ' and does not produce the format message.
        FileOpen(1, Repert1 & "\" & Fich1, OpenMode.Input)   ' File descriptor =1 
        Retour = 1  ' Default set return error
        Di_Ac = True    ' Set To False for the option "All sites Are kept (even tri Or tetra allelic)"
        Di_St = True    ' Set To False for the option "All sites Are kept (even tri Or tetra allelic)"

        ' The sections below are searched strictly in this order, and each search only moves
        ' forward: Synthesis by Accession, Number of Sites with # alleles, the depth distributions
        ' by accession (step 5, then step 50), the optional quality distribution by accession,
        ' Synthesis by Chromosome, Number of Sites present for exactly # Accession, Statistics on
        ' sites by chromosome, Statistics on sites/accessions by chromosome, the depth
        ' distributions by chromosome (step 5, then step 50), and the quality distribution by
        ' chromosome. A section placed earlier than expected is never found. Retour is set to 1
        ' before each search and set back to 0 only once that section has been read. A missing
        ' section therefore leaves 1 and skips every later one. Any conversion or index error also
        ' jumps to LEnd with Retour still at 1: CLng on a non-number, a row with too few tab
        ' fields, or reading past the end.
        On Error GoTo LEnd
        ' Initialisations
        Mx_V = 0
        ' Beginning of signature reading
        Dim ST As String                        ' String used for reading line from file
        Dim LG As String                        ' Complete line readen
        Dim Li() As String                      ' Array used to split a string
        Dim Si As Long                          ' Used to Upper Bound of array

        ST = LineInput(1)
        A_Param = ST      ' Used for general parameters
        Pres_Q = False           ' No quality line has been found
        ' The first line must start with "##". Otherwise nothing else is read, Retour stays at 1
        ' and the format message is shown.
        If Strings.Left(ST, 2) = "##" Then      ' A beginning of header is found. This is the best way to confirm that the file is at the right format

            Do While Not EOF(1)
                ST = LineInput(1)
                If Strings.Left(ST, 25) = "## - Multi allelic sites:" Then
                    A_Param &= vbCrLf & ST
                    ST = LineInput(1)
                    A_Param &= vbCrLf & ST
                    ' This is an exact match, tab included. The first option clears both Di_Ac and
                    ' Di_St, so 3- and 4-allele columns are read in accession and chromosome
                    ' sections alike. The second clears only Di_St, so only the chromosome
                    ' statistics carry them. Any other text keeps both True.
                    If ST = "## " & vbTab & "All sites are kept (even tri or tetra allelic)" Then
                        Di_Ac = False
                        Di_St = False
                    ElseIf ST = "## " & vbTab & "Exclude, for an accession, the sites which are tri or tetra-allelic for this accession" Then
                        Di_St = False
                    End If
                ElseIf ST = "## Synthesis by Accession" Then
                    ' The header loop ends only on this exact title. If it is absent, Retour stays
                    ' at 1 and the rest of the file is skipped.
                    Retour = 0
                    Exit Do
                End If
                A_Param &= vbCrLf & ST
            Loop
            If Retour <> 1 Then
                ' Examine data line with for 1 allele, 2 alleles, 3 alleles, 4 alleles
                Retour = 1
                Do While Not EOF(1)
                    ST = LineInput(1)
                    ' This is a prefix match on the first 33 characters. The next two lines after
                    ' the title are read past, and the second of them is split only to fill Si.
                    If Strings.Left(ST, 33) = "## Number of Sites with # alleles" Then
                        ST = LineInput(1)
                        ST = LineInput(1)
                        Li = Split(ST, vbTab)
                        Si = UBound(Li) + 1
                        UNb = 0
                        ReDim UName(UNb)        ' Redim of the array used to put Units names
                        ReDim NIind_Name(UNb)   ' Redim of the array used to put Accession names
                        ReDim Ac(UNb)           ' Redim of the array used to store data of accessions
                        ST = LineInput(1)
                        ' Accession rows run until the next line starting with "##", and their
                        ' count sets UNb for the whole load. Field 0 is not read; field 1 is the
                        ' accession name.
                        Do While Strings.Left(ST, 2) <> "##"     ' Beginning of lines for data
                            Li = Split(ST, vbTab)
                            UNb += 1
                            ReDim Preserve UName(UNb)
                            ReDim Preserve NIind_Name(UNb)
                            ReDim Preserve Ac(UNb)
                            ' Index 0 of UName, NIind_Name and Ac is left empty; accessions are
                            ' numbered from 1 in file order.
                            UName(UNb) = Li(1)
                            ' NIind_Name keeps the names exactly as read from the file. UName may
                            ' later be replaced by identifier labels, but Lect_DonC_New is always
                            ' given NIind_Name.
                            NIind_Name(UNb) = UName(UNb)
                            With Ac(UNb)
                                ReDim .DQ(20)
                                .Id = Li(1)
                                .MD = CLng(Li(2))
                                .ED = CLng(Li(3))
                                .VD = CLng(Li(4))
                                .A1 = CLng(Li(5))
                                .A2 = CLng(Li(6))
                                ' Columns 7 and 8 are read only when the header allowed 3- and
                                ' 4-allele sites. Otherwise the row may be shorter, and A3 and A4
                                ' are 0.
                                If Not Di_Ac Then       ' three or four alleles can exist
                                    .A3 = CLng(Li(7))
                                    .A4 = CLng(Li(8))
                                Else                    ' three or four alleles  Do Not exist
                                    .A3 = 0
                                    .A4 = 0
                                End If
                                ' Tot is the denominator of the percent view of Alleles number /
                                ' Accession. Example: MD 10, ED 40, A1 30, A2 20 gives Tot 100, so
                                ' each value reads directly as a percent.
                                .Tot = .MD + .ED + .A1 + .A2 + .A3 + .A4
                            End With
                            ST = LineInput(1)
                        Loop    ' Beginning of lines for data
                        Retour = 0
                        Exit Do
                    End If
                Loop
                If Retour <> 1 Then     ' Found section
                    ' Read line for Data depth
                    Retour = 1
                    Do While Not EOF(1)
                        ST = LineInput(1)
                        If Strings.Left(ST, 82) = "## Depth distribution by Accession (for all chromosomes) step of 5 from 1 to 1 000" Then
                            ST = LineInput(1)
                            ST = LineInput(1)
                            Li = Split(ST, vbTab)
                            Si = UBound(Li) + 1
                            ' The next UNb rows are taken in order as accessions 1 to UNb. Every
                            ' accession section must therefore list the accessions in the same
                            ' order as the first one. Id, MD, ED and VD are overwritten with this
                            ' section's values.
                            For I = 1 To UNb
                                ST = LineInput(1)
                                Li = Split(ST, vbTab)
                                With Ac(I)
                                    .Id = Li(1)
                                    .MD = CLng(Li(2))
                                    .ED = CLng(Li(3))
                                    .VD = CLng(Li(4))
                                    .MxD = CLng(Li(5))
                                    .SD5 = CLng(Li(6))
                                    ' ReDim .D5(200) gives 201 bins, indices 0 to 200, filled from
                                    ' columns 7 to 207. SD5 is read from column 6, not summed.
                                    ReDim .D5(200)
                                    For SumAcc = 0 To 200
                                        .D5(SumAcc) = CLng(Li(SumAcc + 7))
                                    Next SumAcc
                                End With
                            Next I
                            Retour = 0
                            Exit Do
                        End If
                    Loop
                    If Retour <> 1 Then     ' Found section
                        ' Read line for Data depth
                        Retour = 1
                        Do While Not EOF(1)
                            ST = LineInput(1)
                            If Strings.Left(ST, 83) = "## Depth distribution by Accession (for all chromosomes) step of 50 from 1 to 5 000" Then
                                ST = LineInput(1)
                                ST = LineInput(1)
                                Li = Split(ST, vbTab)
                                Si = UBound(Li) + 1
                                For I = 1 To UNb
                                    ST = LineInput(1)
                                    Li = Split(ST, vbTab)
                                    With Ac(I)
                                        .Id = Li(1)
                                        .MD = CLng(Li(2))
                                        .ED = CLng(Li(3))
                                        .VD = CLng(Li(4))
                                        .MxD = CLng(Li(5))
                                        .SD50 = CLng(Li(6))
                                        ' 101 bins, indices 0 to 100, filled from columns 7 to
                                        ' 107. SD50 is read from column 6.
                                        ReDim .D50(100)
                                        For SumAcc = 0 To 100
                                            .D50(SumAcc) = CLng(Li(SumAcc + 7))
                                        Next SumAcc
                                    End With
                                Next I
                                Retour = 0
                                Exit Do
                            End If
                        Loop
                        If Retour <> 1 Then     ' Found section
                            ' Read line for Quality distribution by Accession (for all chromosomes) steps of 5 from 0 to 100
                            Retour = 1
                            Do While Not EOF(1)
                                ST = LineInput(1)
                                ' This section is optional. The loop keeps reading until Synthesis
                                ' by Chromosome, and Pres_Q stays False when the quality title
                                ' never appears; DQ then keeps the empty bins allocated with Ac.
                                If Strings.Left(ST, 83) = "## Quality distribution by Accession (for all chromosomes) steps of 5 from 0 to 100" Then
                                    Pres_Q = True
                                    ST = LineInput(1)
                                    ST = LineInput(1)
                                    Li = Split(ST, vbTab)
                                    Si = UBound(Li) + 1
                                    For I = 1 To UNb
                                        ST = LineInput(1)
                                        Li = Split(ST, vbTab)
                                        With Ac(I)
                                            .Id = Li(1)
                                            .MD = CLng(Li(2))
                                            .ED = CLng(Li(3))
                                            .VD = CLng(Li(4))
                                            .SQ = 0
                                            ReDim .DQ(20)
                                            For SumAcc = 0 To 20
                                                ' Quality rows carry 21 bins starting at column 5.
                                                ' SQ is summed here and is the percent denominator.
                                                .DQ(SumAcc) = CLng(Li(SumAcc + 5))
                                                .SQ = .SQ + .DQ(SumAcc)
                                            Next SumAcc
                                        End With
                                    Next I
                                ElseIf Strings.Left(ST, 26) = "## Synthesis by Chromosome" Then
                                    Retour = 0
                                    Exit Do
                                End If
                            Loop
                            If Retour <> 1 Then     ' Found section
                                ' Read line for Number of Sites present for exactly # Accession
                                Retour = 1
                                Do While Not EOF(1)
                                    ST = LineInput(1)
                                    If Strings.Left(ST, 50) = "## Number of Sites present for exactly # Accession" Then
                                        ' The counters restart at 0 and file numbers are compared
                                        ' with Cur_Chr, so chromosome numbers must start at 1 for
                                        ' the first row to open a new chromosome.
                                        NbChr = 0                   ' Number of Chromosome definied is initialised to 0 (Will be used for the program)
                                        Cur_Chr = 0                 ' Current Chromosome number is initialised to 0
                                        ReDim Ch(0)        ' Initialisation of the chromosomes array
                                        ST = LineInput(1)   ' Reading the line ST used for reading
                                        Do While Not EOF(1)
                                            ST = LineInput(1)   ' Reading the line ST used for reading
                                            Li = Split(ST, vbTab)
                                            ' The block ends at the first line whose first tab
                                            ' field is "##". If the end of file comes first,
                                            ' Retour stays at 1 and the load fails.
                                            If Li(0) = "##" Then   ' First number in line found
                                                Retour = 0
                                                Exit Do
                                            Else
                                                NChr = CInt(Li(0))
                                            End If
                                            ' here NChr is Not "##"
                                            If NChr <> Cur_Chr Then
                                                ' Found a new chromosome
                                                NbChr += 1                  ' Increase of the number of chromosomes found
                                                Cur_Chr = NChr          ' Set the Current chromosome number with the number found
                                                ' Ch is sized by the count of chromosomes seen so
                                                ' far but indexed by the number read from the file.
                                                ' Chromosome numbers must therefore run 1, 2, 3...
                                                ' in the order they first appear; a number above
                                                ' NbChr is outside the array.
                                                ReDim Preserve Ch(NbChr)        ' Preserve the existing values
                                                ' Acc and CAcc are allocated on a chromosome's first
                                                ' row only, with indices 0 to UNb.
                                                ReDim Ch(NChr).Acc(UNb)
                                                ReDim Ch(NChr).CAcc(UNb)
                                                ReDim Ch(NChr).DQ(20)
                                                Ch(NChr).b = Li(1)     ' Set the Name of chromosome with the name found
                                            End If
                                            ' A later row with the same chromosome number
                                            ' overwrites Acc and SAcc, and CAcc is recomputed from
                                            ' the new values.
                                            With Ch(NChr)
                                                .SAcc = 0
                                                ' Here, Li(0) is not = "##" : current line contain a number for a line with complete header
                                                For I = 0 To UNb
                                                    .Acc(I) = CLng(Li(I + 2))
                                                    .SAcc += .Acc(I)
                                                Next I
                                                ' CAcc(k) is the number of sites present in at least
                                                ' k accessions, built from the top down. Example
                                                ' with UNb = 3 and Acc(1..3) = 5, 3, 2: CAcc(3) = 2,
                                                ' CAcc(2) = 5, CAcc(1) = 10. CAcc(0) is never set
                                                ' and stays 0.
                                                .CAcc(UNb) = .Acc(UNb)
                                                For I = UNb - 1 To 1 Step -1
                                                    .CAcc(I) = .CAcc(I + 1) + .Acc(I)
                                                Next I

                                            End With    ' End of with Chr
                                        Loop    ' End of reading chromosomes
                                        Exit Do
                                    End If
                                Loop    ' End of reading chromosomes
                                If Retour <> 1 Then     ' found section 
                                    ' Read line for Statistics on sites by chromosome (for all accessions)
                                    Retour = 1
                                    Do While Not EOF(1)
                                        ST = LineInput(1)
                                        If Strings.Left(ST, 57) = "## Statistics on sites by chromosome (for all accessions)" Then
                                            ST = LineInput(1)
                                            ' Exactly NbChr rows are expected, here and in the
                                            ' following chromosome sections. A "##" line before
                                            ' that leaves the outer Do with Retour still at 1,
                                            ' which fails the load. Rows are stored by the
                                            ' chromosome number in column 0, not by their
                                            ' position.
                                            For I = 1 To NbChr
                                                ST = LineInput(1)
                                                Li = Split(ST, vbTab)
                                                If Li(0) = "##" Then   ' First number in line found
                                                    Exit Do
                                                Else
                                                    NChr = CInt(Li(0))
                                                End If
                                                ' here NChr is Not "##"
                                                With Ch(NChr)
                                                    .b = Li(1)
                                                    .Sites = CLng(Li(2))
                                                    .First = CLng(Li(3))
                                                    .Last = CLng(Li(4))
                                                    .VS = CLng(Li(5))
                                                    ' Empty sites are derived, not read. Example: 1200
                                                    ' sites of which 950 have data gives ES = 250.
                                                    .ES = .Sites - .VS
                                                    .MxD = CLng(Li(6))
                                                    ' Values for quality
                                                    If Li(7) <> "-" Then
                                                        ' A "-" in column 7 means no quality for this
                                                        ' chromosome, and MinQ and MaxQ stay at 0.
                                                        .MinQ = CLng(Li(7))
                                                        .MaxQ = CLng(Li(8))
                                                    End If
                                                    .A1 = CLng(Li(9))
                                                    .A2 = CLng(Li(10))
                                                    ' With Di_St True, A3 and A4 are forced to 0, so
                                                    ' TotA reduces to ES + A1 + A2.
                                                    If Not Di_St Then       ' three or four alleles can exist
                                                        .A3 = CLng(Li(11))
                                                        .A4 = CLng(Li(12))
                                                    Else        ' three or four alleles  do not exist
                                                        .A3 = 0
                                                        .A4 = 0
                                                    End If
                                                    ' TotA is the denominator of the percent view of
                                                    ' Alleles number / Chromosome. Example: ES 250, A1
                                                    ' 600, A2 350 gives TotA 1200, and A1 is drawn at
                                                    ' 50%.
                                                    .TotA = .ES + .A1 + .A2 + .A3 + .A4
                                                End With
                                            Next I
                                            Retour = 0
                                            Exit Do
                                        End If
                                    Loop
                                    If Retour <> 1 Then     ' Found section
                                        ' Read line for Statistics on sites/accessions by chromosome
                                        Retour = 1
                                        Do While Not EOF(1)
                                            ST = LineInput(1)
                                            If Strings.Left(ST, 47) = "## Statistics on sites/accessions by chromosome" Then
                                                ST = LineInput(1)
                                                ST = LineInput(1)
                                                For I = 1 To NbChr
                                                    ST = LineInput(1)
                                                    Li = Split(ST, vbTab)
                                                    If Li(0) = "##" Then   ' First number in line found
                                                        Exit Do
                                                    Else
                                                        NChr = CInt(Li(0))
                                                    End If
                                                    ' here NChr is Not "##"
                                                    With Ch(NChr)
                                                        ' Columns 2 to 6 of this section are not read. MD,
                                                        ' ED, VD and the depth classes D1 to D4 come from
                                                        ' columns 7 to 13.
                                                        .MD = CLng(Li(7))
                                                        .ED = CLng(Li(8))
                                                        .VD = CLng(Li(9))
                                                        .D1 = CLng(Li(10))
                                                        .D2 = CLng(Li(11))
                                                        .D3 = CLng(Li(12))
                                                        .D4 = CLng(Li(13))
                                                        ' TotD is the denominator for the percent view of
                                                        ' Alleles number sites / Chromosome.
                                                        .TotD = .MD + .ED + .D1 + .D2 + .D3 + .D4
                                                    End With
                                                Next I
                                                Retour = 0
                                                Exit Do
                                            End If
                                        Loop
                                        If Retour <> 1 Then     ' Found section
                                            ' Read line for Depth distribution by Chromosome (for all accessions) step of 5 from 1 to 1 000 - From reading file, complete arrays are filled - Make a sum of values 
                                            Retour = 1
                                            Do While Not EOF(1)
                                                ST = LineInput(1)
                                                If Strings.Left(ST, 82) = "## Depth distribution by Chromosome (for all accessions) step of 5 from 1 to 1 000" Then
                                                    ST = LineInput(1)
                                                    ST = LineInput(1)
                                                    For I = 1 To NbChr
                                                        ST = LineInput(1)
                                                        Li = Split(ST, vbTab)
                                                        If Li(0) = "##" Then   ' First number in line found
                                                            Exit Do
                                                        Else
                                                            NChr = CInt(Li(0))
                                                        End If
                                                        ' here NChr is Not "##"
                                                        With Ch(NChr)
                                                            ' 201 bins, indices 0 to 200, from columns 7 to 207.
                                                            ' Unlike the accession section, SD5 is summed here
                                                            ' rather than read.
                                                            ReDim .D5(200)
                                                            .SD5 = 0
                                                            For SumAcc = 0 To 200
                                                                .D5(SumAcc) = CLng(Li(SumAcc + 7))
                                                                .SD5 += .D5(SumAcc)
                                                            Next SumAcc
                                                        End With
                                                    Next I
                                                    Retour = 0
                                                    Exit Do
                                                End If
                                            Loop
                                            If Retour <> 1 Then     ' Found section
                                                ' Read line for Depth distribution by Chromosome (for all accessions) step of 50 from 1 to 5 000 - From reading file, complete arrays are filled - Make a sum of values 
                                                Retour = 1
                                                Do While Not EOF(1)
                                                    ST = LineInput(1)
                                                    If Strings.Left(ST, 83) = "## Depth distribution by Chromosome (for all accessions) step of 50 from 1 to 5 000" Then
                                                        ST = LineInput(1)
                                                        ST = LineInput(1)
                                                        For I = 1 To NbChr
                                                            ST = LineInput(1)
                                                            Li = Split(ST, vbTab)
                                                            If Li(0) = "##" Then   ' First number in line found
                                                                Exit Do
                                                            Else
                                                                NChr = CInt(Li(0))
                                                            End If
                                                            ' here NChr is Not "##"
                                                            With Ch(NChr)
                                                                ' 101 bins from columns 7 to 107, with SD50 summed
                                                                ' from them.
                                                                ReDim .D50(100)
                                                                .SD50 = 0
                                                                For SumAcc = 0 To 100
                                                                    .D50(SumAcc) = CLng(Li(SumAcc + 7))
                                                                    .SD50 += .D50(SumAcc)
                                                                Next SumAcc
                                                            End With
                                                        Next I
                                                        Retour = 0
                                                        Exit Do
                                                    End If
                                                Loop
                                                If Retour <> 1 Then     ' Found section
                                                    ' Read line for Quality distribution by Chromosome (for all accessions) steps of 5 from 0 to 100 - From reading file, complete arrays are filled - Make a sum of values 
                                                    Retour = 1
                                                    Do While Not EOF(1)
                                                        ST = LineInput(1)
                                                        If Strings.Left(ST, 83) = "## Quality distribution by Chromosome (for all accessions) steps of 5 from 0 to 100" Then
                                                            ST = LineInput(1)
                                                            ST = LineInput(1)
                                                            Li = Split(ST, vbTab)
                                                            Si = UBound(Li) + 1

                                                            ' Rows here are stored by position, Ch(I), not by
                                                            ' the number in column 0. This section's rows must
                                                            ' therefore come in chromosome-number order 1 to
                                                            ' NbChr.
                                                            For I = 1 To NbChr
                                                                ST = LineInput(1)
                                                                Li = Split(ST, vbTab)
                                                                With Ch(I)
                                                                    .SQ = 0
                                                                    ReDim .DQ(20)
                                                                    For SumAcc = 0 To 20
                                                                        ' 21 quality bins from columns 5 to 25; SQ is their
                                                                        ' sum.
                                                                        .DQ(SumAcc) = CLng(Li(SumAcc + 5))
                                                                        .SQ += .DQ(SumAcc)
                                                                    Next SumAcc
                                                                End With
                                                            Next I
                                                            Retour = 0
                                                            ' End of reading 'Synthesis by Chromosome' section
                                                            Exit Do
                                                        End If
                                                    Loop
                                                    ' Reaching the end of file without the chromosome
                                                    ' quality section is still accepted. Retour is set
                                                    ' to 0 below and the load succeeds.
                                                    If Retour = 1 And Not EOF(1) Then GoTo LEnd
                                                    ' All values are correct. We can continue
                                                    Retour = 0
                                                    ' Prt is set to 100 only on a successful load, so
                                                    ' the percent axis starts at full scale. Before any
                                                    ' load Prt is 0.
                                                    Prt = 100
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If     ' End if first line start with "##"
        ' End reading file
LEnd:
        ' This point is reached both at the end of a normal read and from any trapped error, so
        ' the file is closed on every path that got past FileOpen.
        FileClose(1)

        Dim Nom As String       ' temporary string containing the name to sort
        Dim Old As String       ' Old value kept in memory
        Dim V As Integer        ' Temp Numeric Value
        ' Sorting arrays for accessions
        If Retour = 0 Then
            With Units
                .Items.Clear()
                For I = 1 To UNb
                    Units.Items.Add(UName(I))
                Next I
                ' Index 0 of OUn is unused. OUn(rank) gives the accession index of the rank-th
                ' name in alphabetical order.
                ReDim OUn(.Items.Count)      ' redim for the numbers of the columns in screen
                ' Initialisations
                Nom = UName(1)      ' Get the first Accession
                Old = ""             ' Old value kept in memory
                V = 1               ' Number of value
                ' The first pass starts with UName(1) as the candidate. If that name is already
                ' the smallest, nothing replaces it and this preset 1 stands.
                OUn(1) = 1          ' Set the first value to 1 in OUn in order for the first value treated in array to be 1
                Do
                    For I = 1 To .Items.Count
                        ' This is a selection sort by repeated minimum: each pass takes the
                        ' smallest name strictly greater than the previous one. Because of Option
                        ' Compare Text these comparisons ignore case. Names must be distinct and
                        ' must sort below the sentinel for every slot to be filled; a pass that
                        ' finds nothing leaves OUn(V) at 0. Example: names C, a, B give OUn(1..3)
                        ' = 2, 3, 1.
                        If ((UName(I)) > Old) And ((UName(I)) < Nom) Then
                            Nom = UName(I)
                            OUn(V) = I
                        End If
                    Next I
                    Old = UName(OUn(V))
                    ' From the second pass on, this sentinel is the starting candidate. It only
                    ' works for names that compare below it.
                    Nom = "zzzzzzzzzzzzzzz"
                    V += 1
                    ' Until the number of elements found
                Loop While V <= .Items.Count
                ' Units is a sorted combobox, so SelectedIndex + 1 is a rank into OUn. Setting it
                ' raises Units_SelectedIndexChanged, which does not draw while G_Init is False.
                .SelectedIndex = 0
            End With
            With Chroms
                ' Copy the chromosome names into the Chroms combobox
                .Items.Clear()
                ' All chromosomes
                For I = 1 To UBound(Ch)
                    ' Numbered names are rewritten on two digits so that alphabetical order
                    ' follows numeric order up to 99: chr1 becomes chr01, chr10 stays chr10, mito2
                    ' becomes mito02, chrUn_random becomes chr00. The chrUn_random test must come
                    ' first, because the chr branch would run CInt on "Un_random". After "chr" or
                    ' "mito" the rest of the name must be numeric.
                    If UCase(Ch(I).b) = "CHRUN_RANDOM" Then
                        Ch(I).b = Strings.Left(Ch(I).b, 3) & "00"
                    ElseIf UCase(Strings.Left(Ch(I).b, 3)) = "CHR" Then
                        Ch(I).b = Strings.Left(Ch(I).b, 3) & Format(CInt(Mid(Ch(I).b, 4)), "00")
                    ElseIf UCase(Strings.Left(Ch(I).b, 4)) = "MITO" Then
                        Ch(I).b = Strings.Left(Ch(I).b, 4) & Format(CInt(Mid(Ch(I).b, 5)), "00")
                    End If
                Next I
                For I = 1 To UBound(Ch)
                    .Items.Add(Ch(I).b)
                Next I
                ' OChr uses the same alphabetical mapping as OUn, over chromosome names:
                ' OChr(rank) gives the index into Ch.
                ReDim OChr(.Items.Count)      ' redim for the numbers of the columns in screen
                ' Initialisations
                Nom = Ch(1).b        ' Get the first Chromosome
                Old = ""             ' Old value kept in memory
                V = 1               ' Number of value
                OChr(1) = 1          ' Set the first value to 1 in OChr in order for the first value treated in array to be 1
                Do
                    For I = 1 To .Items.Count
                        ' This is the same selection procedure as for accessions, so chromosome
                        ' names must be distinct for every rank to be filled.
                        If (Ch(I).b > Old) And (Ch(I).b < Nom) Then
                            Nom = Ch(I).b
                            OChr(V) = I
                        End If
                    Next I
                    Old = Ch(OChr(V)).b
                    Nom = "zzzzzzzzzzzzzzz"
                    V += 1
                    ' Until the number of elements found
                Loop While V <= .Items.Count
                .SelectedIndex = 0
            End With
            Units.Enabled = True
            Chroms.Enabled = True
            Gr_Type.Enabled = True
            ' ACC_Page offers 1 up to the larger of the accession and chromosome counts, so it
            ' fits either kind of graph until D_Type_SelectedIndexChanged refills it.
            Dim KA As Integer = NbChr
            If UNb > NbChr Then KA = UNb     ' The maximum value of numbers of Chromosomes and accessions is used
            With ACC_Page
                .Items.Clear()
                For I = 1 To KA
                    .Items.Add(I)
                Next I
                .SelectedIndex = KA - 1
            End With
            ' Initialisation of data array for first chromsome and first position
            D_Type.SelectedIndex = 0
            ' The D_Type selection just made raises D_Type_SelectedIndexChanged when the type
            ' differs from G_Type, and that handler refills ACC_Page for the chosen type. The page
            ' and range set here then override it before the first DrawG.
            Pg = 1            ' Used to navigate thoughout each Page give the Page number
            ACC_Page.SelectedIndex = KA - 1
            G_1 = 1
            G_2 = UNb
            ' This first DrawG sets G_Init to True, and the handlers start redrawing from then on.
            DrawG()
        Else
            Title = "File error !"
            Msg = "Selected file is not at the right format" & vbCrLf
            Msg &= "Please select another file..." & vbCrLf
            ' Err.Description holds the text of the error trapped by On Error GoTo LEnd. It is
            ' empty when the load failed only because a section was missing, since the On Error
            ' statement cleared Err.
            Msg &= Err.Description & vbCrLf
            DgDef = MsgBoxStyle.Critical
            Response = MsgBox(Msg, DgDef, Title)
            Units.Enabled = False
            Chroms.Enabled = False
            Gr_Type.Enabled = False
        End If
        ' The identifier button is enabled again whatever the outcome; it was disabled at the
        ' start of the read.
        FichId.Enabled = True
    End Sub

    ' Set the number of Graph elements
    Private Sub ACC_Page_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ACC_Page.SelectedIndexChanged
        ' The items are the Integers 1 to N, so G_Pg is the number of elements per page. It is
        ' stored even while G_Init is False, so the first DrawG uses it.
        G_Pg = CInt(ACC_Page.SelectedItem)
        If Not G_Init Then Exit Sub
        ' In paging mode the page restarts at 1 and the single-element pickers are disabled, since
        ' DrawG then ignores Act_Acc.
        If G_Pg > 1 Then
            M_Prev.Enabled = True
            M_Next.Enabled = True
            Pg = 1
            Units.Enabled = False
            Chroms.Enabled = False
        Else
            ' With one element per page, DrawG uses Act_Acc, and only the picker for the current
            ' kind of element is enabled again.
            Pg = 1
            If G_Type = "Alleles number / Accession" Or G_Type = "Depth distrib.(5) / Accession" Or G_Type = "Depth distrib.(50) / Accession" Or _
            G_Type = "Quality distrib.(5) / Accession" Then
                Units.Enabled = True
            Else
                Chroms.Enabled = True
            End If
        End If
        ' Draw the first graph by type
        If Not G_Init Then Exit Sub
        DrawG()
    End Sub

    ''' <summary>
    ''' Procedure for copying current graph in clipboard when a mouse button is pushed on Copier_Graph button.
    ''' </summary>
    ''' <param name="sender"></param>    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Copier_Graph_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Copier_Graph.MouseDown
        ' The handler is wired to MouseDown, so the copy happens as soon as either button is
        ' pressed.
        Clipboard.Clear()       ' Clear content of clipBoard  to be reused

        ' Treatment when the left button is pushed (EMF image copied to the clipboard)
        If e.Button = Windows.Forms.MouseButtons.Left Then   ' Ready to paste content without "Paste Special" in recent 32 bits applications.
            Dim mStream As New System.IO.MemoryStream()
            ' EmfDual writes both EMF and EMF+ records into the stream.
            Try
                ' Here, an other approach is used by copying the image in Clipboard under EMF format
                Chart1.SaveImage(mStream, DataVisualization.Charting.ChartImageFormat.EmfDual)
                ' SaveImage leaves the stream at its end, so it must be rewound before Metafile
                ' reads it.
                mStream.Seek(0, System.IO.SeekOrigin.Begin)
                Dim emf As New Metafile(mStream)
                ClipboardMetafileHelper.PutEnhMetafileOnClipboard(Me.Handle, emf)
            Finally
                mStream.Close()
            End Try
        Else
            ' Here, another button of mouse is pushed (Bitmap copied to the clipboard)
            Dim m_Stream As New MemoryStream()
            ' Any button other than the left one takes this path, the middle button included.
            Chart1.SaveImage(m_Stream, ImageFormat.Bmp)
            ' m_Stream stays open here, because a Bitmap built from a stream needs that stream for
            ' its lifetime.
            Dim bm As Bitmap = New Bitmap(m_Stream)
            Clipboard.SetDataObject(bm)
        End If
    End Sub

    ''' <summary>
    ''' Procedure used to load new Identifier file 
    ''' </summary>
    ''' <param name="sender"></param>    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FichId_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FichId.Click
        Dim Id As String = ""               ' File name without path
        Dim Retour As Integer               ' Retourcode of function Lect_DonC_New
        Dim I As Integer                    ' Number of loop

        ' Read data file
        Procedures_Générales.Chx_FichInit(Fich_Opt)   ' Initialise the fich_Opt structure
        Fich_Opt.Filters = "Identifiers (.don)|*.don"      ' Set the filter to avoid all file that are not identifiers files
        Fich_Opt.InitDir = Repert2     ' Set The initial directory to the last used
        ' The default name is NomFich up to and including its first dot, plus "don": run1.txt
        ' becomes run1.don. Without a dot InStr gives 0 and the name is just "don".
        Fich_Opt.FileName = Strings.Left(NomFich, InStr(NomFich, ".", Microsoft.VisualBasic.CompareMethod.Text)) & "don" ' Set The default file name
        Fich_Opt.RequireExt = "don"              ' Force extension
        Fich_Opt.DialogTitle = "Choose identifiers file to use"      ' Set The dialog title
        Fich_Opt.CancelError = True            ' Program will generate an error if action is canceled on dialog box
        ' Give hand to the user in order for him to choose the file to use
        Procedures_Générales.Chx_Fichier(Fich_Opt, Retour)
        ' Any nonzero Retour means the dialog was cancelled or failed; If treats the nonzero
        ' Integer as True.
        If Retour Then Exit Sub       ' If ret is 1 then item 'Cancel in message box has been selected and than it is better to exit procedure

        ' Get filename selected
        Fich2 = Fich_Opt.FileName
        ' Keep name and path in different variable for the file
        Procedures_Générales.NOMFICHIER(Fich2, Repert2, Fich2, Id)
        ' get the data in file Fich2
        IFI.Chemin = Repert2
        IFI.Nom = Fich2
        ' Identifiers are matched against NIind_Name, the names as read from the data file, so
        ' earlier relabelling through ListVar does not affect a new identifier file.
        Procedures_Générales.Lect_DonC_New(IFI, UNb, NIind_Name, Retour)
        If Retour Then Exit Sub
        FichIdent.Text = Fich2 ' Display the file name in screen
        ' Fill ListVar with new indentifiers values
        ListVar.Visible = True
        ListVar.Items.Clear()
        ' One list entry per identifier, up to and including IFI.Nv. Entry 0 of each identifier
        ' supplies the list text.
        For I = 0 To IFI.Nv

            ListVar.Items.Add(Trim(IFI.Ident(I, 0)))
        Next I
        ' This raises ListVar_SelectedIndexChanged, which relabels the accessions and redraws.
        ListVar.SelectedIndex = 0
        ListVar.Enabled = True
    End Sub

    Private Sub Graph_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Init Then        ' Initialise at first time
            ' Init is cleared before the dialog opens, so the activation that follows its closing
            ' does not open it again.
            Init = False
            Input_File_Click(Input_File, New System.EventArgs)    ' Automatic loading of graph
        End If
    End Sub

    Private Sub Graph_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Change the font value according to the FTP (Font Type Parameter) value.
        Me.Font = New Font(Me.Font.Name, Me.Font.Size * FTP, FontStyle.Bold)

        Init = True
        Dim I As Integer        ' Loop value

        ' Initialise Mx_perc combobox
        With Mx_Perc
            .Items.Clear()
            For I = 5 To 100 Step 5
                .Items.Add(I)
            Next I
            ' Index 19 is 100, which sets Prt to 100 through Mx_Perc_SelectedIndexChanged. Its
            ' DrawG returns at once, since no file is loaded yet.
            .SelectedIndex = 19
        End With
    End Sub

    Private Sub Graph_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        ' The EMF and clipboard images take the chart's current size, shown here.
        Label4.Text = "Size=" & CStr(Chart1.Width) & " x " & CStr(Chart1.Height)
    End Sub

    Private Sub Input_File_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Input_File.Click
        ' FichDis is reset before the dialog, so a cancelled or failed load leaves "No selected
        ' file..." showing.
        Dim Id As String = ""               ' File name without path
        Dim Retour As Integer               ' Retourcode of function Read_Global_Stats

        ' Read data file
        FichDis.Text = "No selected file..."   ' Used to identify the first loop and put a value to the variable field
        Procedures_Générales.Chx_FichInit(Fich_Opt)   ' Initialise the fich_Opt structure
        Fich_Opt.Filters = "Global statistics (.txt)|Stats-Global-*.txt"      ' Set the filter to avoid all file that are not global statistics results
        Fich_Opt.DialogTitle = "Choose the window results file to view"        ' Set The dialog title
        ' Give hand to the user in order for him to choose the file to use
        Procedures_Générales.Chx_Fichier(Fich_Opt, Retour)
        If Retour Then Exit Sub       ' If ret is 1 then item 'Cancel in message box has been selected and than it is better to exit procedure

        ' Get filename selected
        Fich1 = Fich_Opt.FileName
        ' Keep name and path in different variable for the file
        Procedures_Générales.NOMFICHIER(Fich1, Repert1, Fich1, Id)
        ' Read global stats file
        Read_Global_Stats(Retour)
        If Retour Then Exit Sub
        ' The identifier dialog then opens in the data file's folder.
        Repert2 = Repert1
        FichDis.Text = Fich1   ' Put the file name in the sreen
    End Sub

    Private Sub Info_Stats_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Info_Stats.Click
        ' Displays Info_Stats dialog box containing parameters for current resulting file
        Title = "Parameters analysis of current results file"
        Msg = "File name: " & Fich1 & " - File location: " & Repert1 & vbCrLf & vbCrLf
        Msg &= A_Param & vbCrLf
        ' Display the Box Dialogue
        Info_Fichier.Dispose()        ' A new initialisation is automatically done as this box is disposed
        ' The default instance of Info_Fichier was disposed just before, so this reference builds
        ' a new form.
        Info_Fichier.ShowDialog()           ' Display modal form containing parameters of the current results file
    End Sub

    Private Sub ListVar_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListVar.SelectedIndexChanged
        Dim J, I As Integer     ' Loop values
        ' Get value selected (Index_Ident)
        Index_Ident = ListVar.SelectedIndex
        ' ListVar.Items.Clear in FichId_Click can raise this event with index -1.
        If Index_Ident = -1 Then Exit Sub

        ' Identifier 0 is used alone. Any other identifier is followed by identifier 0 in
        ' brackets, as "B-(A)" where A is identifier 0.
        If Index_Ident = 0 Then
            For I = 1 To UNb
                UName(I) = IFI.Ident(Index_Ident, IFI.IdId(I))
            Next I
        Else
            For I = 1 To UNb
                UName(I) = IFI.Ident(Index_Ident, IFI.IdId(I)) & "-(" & IFI.Ident(0, IFI.IdId(I)) & ")"
            Next I
        End If

        With Units
            ' Reload items in Units combobox
            .Items.Clear()
            For I = 1 To UNb
                .Items.Add(UName(I))
            Next I
            ' Units is sorted, so OUn is rebuilt by finding, for each item in list order, the
            ' first accession with the same text. With duplicate labels, every such item maps to
            ' that first match. Option Compare Text makes the match ignore case.
            ReDim OUn(.Items.Count)      ' redim for the numbers of the columns in screen
            For I = 1 To .Items.Count
                For J = 1 To UNb
                    If UName(J) = .Items(I - 1) Then
                        OUn(I) = J
                        Exit For
                    End If
                Next J
            Next I
            .SelectedIndex = 0
        End With
        ' Draw the graph
        DrawG()
    End Sub

    Private Sub M_Prev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles M_Prev.Click
        If Not G_Init Then Exit Sub
        ' Pg > 1 keeps paging from going before the first page. With one element per page, the
        ' picker's selection is moved instead, and its handler sets Act_Acc and Pg and redraws.
        If Pg > 1 Then
            If G_Type = "Alleles number / Accession" Or G_Type = "Depth distrib.(5) / Accession" Or G_Type = "Depth distrib.(50) / Accession" Or _
            G_Type = "Quality distrib.(5) / Accession" Then
                If G_Pg = 1 Then
                    With Units
                        .SelectedIndex = .SelectedIndex - 1
                    End With
                    Exit Sub
                End If
            Else
                If G_Pg = 1 Then
                    With Chroms
                        .SelectedIndex = .SelectedIndex - 1
                    End With
                    Exit Sub
                End If
            End If
            Pg -= 1
            DrawG()
        End If
    End Sub

    Private Sub M_Next_Click(ByVal sender As Object, ByVal e As EventArgs) Handles M_Next.Click
        If Not G_Init Then Exit Sub
        If G_Type = "Alleles number / Accession" Or G_Type = "Depth distrib.(5) / Accession" Or G_Type = "Depth distrib.(50) / Accession" Or _
        G_Type = "Quality distrib.(5) / Accession" Then
            ' This is a floating division, so a partial last page is reachable: UNb 25 and G_Pg 10
            ' give 2.5, so Pg may go from 2 to 3 and stops there. With G_Pg 1, Pg equals the
            ' selected rank and the test stops at the last accession.
            If Pg < UNb / G_Pg Then
                If G_Pg = 1 Then
                    With Units
                        .SelectedIndex = .SelectedIndex + 1
                    End With
                Else
                    Pg += 1
                    DrawG()
                End If
            End If
        Else
            If Pg < NbChr / G_Pg Then
                If G_Pg = 1 Then
                    With Chroms
                        .SelectedIndex = .SelectedIndex + 1
                    End With
                Else
                    Pg += 1
                    DrawG()
                End If
            End If
        End If
    End Sub

    ' Choose the scale
    Private Sub Mx_Perc_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Mx_Perc.SelectedIndexChanged
        ' The items are Integers from 5 to 100; Val turns the selected item into a number.
        Prt = CInt(Val(Me.Mx_Perc.SelectedItem))
        DrawG()
    End Sub

    Private Sub Mx_Val_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mx_Val.Enter
        ' When the tabulation key is pushed, all content is selected
        Mx_Val.SelectionStart = 0          ' Start at beginning of text
        ' MaxLength is never below the text length, so this selects all of the text.
        Mx_Val.SelectionLength = Mx_Val.MaxLength  ' Select all
    End Sub

    Private Sub Mx_Val_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Mx_Val.KeyPress
        ' Keys.D0 to Keys.D9, Keys.Back and Keys.Enter have the same codes as the characters '0'
        ' to '9', backspace and carriage return. That is why the key codes can be compared with
        ' KeyChar.
        Dim Key As Short = CShort(Asc(eventArgs.KeyChar))

        ' Allows only digits and control characters.
        If (Key < Keys.D0 Or Key > Keys.D9) And (Key <> Keys.Back) And (Key <> Keys.Enter) Then
            Key = 0
        End If

        ' Set focus to other control if necessary.
        If Key <> 0 Then
            If Key = Keys.Enter Then
                Me.Focus()
            Else
                Mx_Val.Focus()
            End If
        End If

        ' Return the validated character to the CharApp.
        eventArgs.KeyChar = Strings.Chr(Key)

        ' Marks the event as handled to avoid consequent treatments.
        If Key = 0 Then
            ' Key 0 marks a rejected character, and Handled stops it from reaching the box.
            eventArgs.Handled = True
        ElseIf Key = Keys.Enter Then
            ' Enter applies the value at once through the same routine that runs when the box is
            ' left.
            Mx_Val_Validating(Me, New System.ComponentModel.CancelEventArgs())
        End If
    End Sub

    ' End of input - Save data
    Private Sub Mx_Val_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Mx_Val.Validating
        ' Empty or zero input becomes 1. With Mx_V at 1, DrawG leaves the axis maximum automatic,
        ' so 1 means automatic scale.
        If Val(Mx_Val.Text) < 1 Then Mx_Val.Text = CStr(1)
        Mx_V = CInt(Val(Mx_Val.Text))
        DrawG()
    End Sub

    ''' <summary>
    ''' When right button is used, drawings are done for every page
    ''' </summary>
    ''' <param name="sender"></param>    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Record_Graphs_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Record_Graphs.MouseDown
        Dim SGrPath As String        ' Complete path and name of file that will be written
        Dim Sv_Pg As Integer        ' Saving the active Page
        Dim Sv_Pg_Acc As Integer    ' Saving the active element
        Dim Sv_G_Page As Integer    ' Saving the G_Pg value

        ' The wait cursor is set on TELLAVEL_Main, not on this form, for the length of the export.
        TELLAVEL_Main.Cursor = Cursors.WaitCursor    ' Set cursor to wait

        ' Change values for printing 
        On Error GoTo 0       ' Reset of error treatment

        ' Create a directory for copying files in.
        ' This directory is used to gather results in the same place

        ' Create directory of the same name as the data file
        Dim DirName As String
        ' The export folder is named after the data file without ".txt". Fich1 must contain
        ' ".txt": InStr returning 0 would give Strings.Left a negative length, which raises an
        ' error.
        DirName = Repert1 & Strings.Left(Fich1, InStr(Fich1, ".txt", Microsoft.VisualBasic.CompareMethod.Text) - 1)
        System.IO.Directory.CreateDirectory(DirName)
        DirName &= "\"
        ' Creation of all images for each page or each Accession (Unit)
        ' For images, the page limit is a complete page and each image is named with the accession name
        If G_Type = "Alleles number / Accession" Or G_Type = "Depth distrib.(5) / Accession" Or G_Type = "Depth distrib.(50) / Accession" Or _
        G_Type = "Quality distrib.(5) / Accession" Then
            If G_Type = "Alleles number / Accession" Then
                ' accession by accession
                ' all accessions by page
                If G_Pg = UNb Then       ' all accessions in one image
                    ' With all elements on one page, the chart on screen is saved as it is,
                    ' without a redraw, under a name with no range.
                    SGrPath = DirName & "All_Nb_Acc.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    ' The loop variable is the field Pg, which DrawG reads, so each DrawG below
                    ' draws that page. The page count is rounded up: 27 / 10 and 24 / 10 both
                    ' give 3 pages.
                    For Pg = 1 To CInt(Math.Ceiling(UNb / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > UNb Then
                            G_2 = UNb
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            ' With one element per page, DrawG draws rank Act_Acc, so it moves
                            ' along with Pg and the file is named after that accession.
                            Act_Acc = Pg
                            SGrPath = DirName & "All_Nb_Acc_" & UName(OUn(Act_Acc)) & ".emf"
                        Else
                            SGrPath = DirName & "All_Nb_Acc_" & CStr(G_1) & "-" & CStr(G_2) & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    ' On a left click only the current view is redrawn and saved, and an existing
                    ' file of the same name is replaced.
                    If G_Pg = 1 Then
                        SGrPath = DirName & "All_Nb_Acc_" & UName(OUn(Act_Acc)) & ".emf"
                    Else
                        SGrPath = DirName & "All_Nb_Acc_" & CStr(G_1) & "-" & CStr(G_2) & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If

            ElseIf G_Type = "Depth distrib.(5) / Accession" Then
                ' accession by accession
                ' all accessions by page
                If G_Pg = UNb Then       ' all accessions in one image
                    SGrPath = DirName & "Depth5_Acc.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    For Pg = 1 To CInt(Math.Ceiling(UNb / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > UNb Then
                            G_2 = UNb
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            Act_Acc = Pg
                            SGrPath = DirName & "Depth5_Acc_" & UName(OUn(Act_Acc)) & ".emf"
                        Else
                            SGrPath = DirName & "Depth5_Acc_" & CStr(G_1) & "-" & CStr(G_2) & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    If G_Pg = 1 Then
                        SGrPath = DirName & "Depth5_Acc_" & UName(OUn(Act_Acc)) & ".emf"
                    Else
                        SGrPath = DirName & "Depth5_Acc_" & CStr(G_1) & "-" & CStr(G_2) & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If

            ElseIf G_Type = "Depth distrib.(50) / Accession" Then
                ' accession by accession
                ' all accessions by page
                If G_Pg = UNb Then       ' all accessions in one image
                    SGrPath = DirName & "Depth50_Acc.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    For Pg = 1 To CInt(Math.Ceiling(UNb / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > UNb Then
                            G_2 = UNb
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            Act_Acc = Pg
                            SGrPath = DirName & "Depth50_Acc_" & UName(OUn(Act_Acc)) & ".emf"
                        Else
                            SGrPath = DirName & "Depth50_Acc_" & CStr(G_1) & "-" & CStr(G_2) & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    If G_Pg = 1 Then
                        SGrPath = DirName & "Depth50_Acc_" & UName(OUn(Act_Acc)) & ".emf"
                    Else
                        SGrPath = DirName & "Depth50_Acc_" & CStr(G_1) & "-" & CStr(G_2) & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If
            ElseIf G_Type = "Quality distrib.(5) / Accession" Then
                ' accession by accession
                ' all accessions by page
                If G_Pg = UNb Then       ' all accessions in one image
                    SGrPath = DirName & "Qual5_Acc.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    For Pg = 1 To CInt(Math.Ceiling(UNb / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > UNb Then
                            G_2 = UNb
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            Act_Acc = Pg
                            SGrPath = DirName & "Qual5_Acc_" & UName(OUn(Act_Acc)) & ".emf"
                        Else
                            SGrPath = DirName & "Qual5_Acc_" & CStr(G_1) & "-" & CStr(G_2) & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    If G_Pg = 1 Then
                        SGrPath = DirName & "Qual5_Acc_" & UName(OUn(Act_Acc)) & ".emf"
                    Else
                        SGrPath = DirName & "Qual5_Acc_" & CStr(G_1) & "-" & CStr(G_2) & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If
            End If

        ElseIf G_Type = "Sites / Number of Accession" Or G_Type = "Depth distrib.(5) / Chromosome" Or G_Type = "Depth distrib.(50) / Chromosome" Or _
        G_Type = "Quality distrib.(5) / Chromosome" Or G_Type = "Alleles number / Chromosome" Or G_Type = "Alleles number sites / Chromosome" Then
            If G_Type = "Sites / Number of Accession" Then
                ' chromosome by chromosome
                ' all chromosomes by page
                If G_Pg = NbChr Then       ' all chromosomes in one image
                    SGrPath = DirName & "NbSites_NbAcc.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    For Pg = 1 To CInt(Math.Ceiling(NbChr / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > NbChr Then
                            G_2 = NbChr
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            Act_Acc = Pg
                            SGrPath = DirName & "NbSites_NbAcc_" & Ch(OChr(Act_Acc)).b & ".emf"
                        Else
                            ' Range files are named by the first and last chromosome names of the
                            ' page rather than by their ranks.
                            SGrPath = DirName & "NbSites_NbAcc_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    If G_Pg = 1 Then
                        SGrPath = DirName & "NbSites_NbAcc_" & Ch(OChr(Act_Acc)).b & ".emf"
                    Else
                        SGrPath = DirName & "NbSites_NbAcc_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If
            ElseIf G_Type = "Depth distrib.(5) / Chromosome" Then
                ' chromosome by chromosome
                ' all chromosomes by page
                If G_Pg = NbChr Then       ' all chromosomes in one image
                    SGrPath = DirName & "Depth5_Chr.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    For Pg = 1 To CInt(Math.Ceiling(NbChr / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > NbChr Then
                            G_2 = NbChr
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            Act_Acc = Pg
                            SGrPath = DirName & "Depth5_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                        Else
                            SGrPath = DirName & "Depth5_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    If G_Pg = 1 Then
                        SGrPath = DirName & "Depth5_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                    Else
                        SGrPath = DirName & "Depth5_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If

            ElseIf G_Type = "Depth distrib.(50) / Chromosome" Then
                ' chromosome by chromosome
                ' all chromosomes by page
                If G_Pg = NbChr Then       ' all chromosomes in one image
                    SGrPath = DirName & "Depth50_Chr.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    For Pg = 1 To CInt(Math.Ceiling(NbChr / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > NbChr Then
                            G_2 = NbChr
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            Act_Acc = Pg
                            SGrPath = DirName & "Depth50_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                        Else
                            SGrPath = DirName & "Depth50_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    If G_Pg = 1 Then
                        SGrPath = DirName & "Depth50_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                    Else
                        SGrPath = DirName & "Depth50_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If
            ElseIf G_Type = "Quality distrib.(5) / Chromosome" Then
                ' chromosome by chromosome
                ' all chromosomes by page
                If G_Pg = NbChr Then       ' all chromosomes in one image
                    SGrPath = DirName & "Qual5_Chr.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    For Pg = 1 To CInt(Math.Ceiling(NbChr / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > NbChr Then
                            G_2 = NbChr
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            Act_Acc = Pg
                            SGrPath = DirName & "Qual5_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                        Else
                            SGrPath = DirName & "Qual5_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    If G_Pg = 1 Then
                        SGrPath = DirName & "Qual5_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                    Else
                        SGrPath = DirName & "Qual5_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If
            ElseIf G_Type = "Alleles number / Chromosome" Then
                ' chromosome by chromosome
                ' all chromosomes by page
                If G_Pg = NbChr Then       ' all chromosomes in one image
                    SGrPath = DirName & "All_Nb_Chr.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    For Pg = 1 To CInt(Math.Ceiling(NbChr / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > NbChr Then
                            G_2 = NbChr
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            Act_Acc = Pg
                            SGrPath = DirName & "All_Nb_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                        Else
                            SGrPath = DirName & "All_Nb_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    If G_Pg = 1 Then
                        SGrPath = DirName & "All_Nb_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                    Else
                        SGrPath = DirName & "All_Nb_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If
            ElseIf G_Type = "Alleles number sites / Chromosome" Then
                ' chromosome by chromosome
                ' all chromosomes by page
                If G_Pg = NbChr Then       ' all chromosomes in one image
                    SGrPath = DirName & "SitesAll_Nb_Chr.emf"
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then ' Button 2= right
                    ' chromosome by chromosome - all chromosomes by page
                    ' Save global values 
                    Sv_Pg_Acc = Act_Acc
                    Sv_G_Page = G_Pg
                    Sv_Pg = Pg
                    For Pg = 1 To CInt(Math.Ceiling(NbChr / G_Pg))
                        G_1 = (Pg - 1) * G_Pg + 1
                        If G_1 + G_Pg > NbChr Then
                            G_2 = NbChr
                        Else
                            G_2 = G_1 + G_Pg - 1
                        End If
                        If G_Pg = 1 Then
                            Act_Acc = Pg
                            SGrPath = DirName & "SitesAll_Nb_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                        Else
                            SGrPath = DirName & "SitesAll_Nb_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                        End If
                        ' Change values for printing 
                        If File.Exists(SGrPath) Then File.Delete(SGrPath)
                        DrawG()
                        Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                    Next Pg
                    ' Restore global values saved previously
                    Act_Acc = Sv_Pg_Acc
                    Pg = Sv_Pg
                    DrawG()
                Else        ' Right button not used - Only 1 image is asked
                    If G_Pg = 1 Then
                        SGrPath = DirName & "SitesAll_Nb_Chr_" & Ch(OChr(Act_Acc)).b & ".emf"
                    Else
                        SGrPath = DirName & "SitesAll_Nb_Chr_" & Ch(OChr(G_1)).b & "-" & Ch(OChr(G_2)).b & ".emf"
                    End If
                    ' Change values for printing 
                    If File.Exists(SGrPath) Then File.Delete(SGrPath)
                    DrawG()
                    Chart1.SaveImage(SGrPath, ImageFormat.Emf)
                End If
            End If
        End If
        TELLAVEL_Main.Cursor = Cursors.Default      ' Return cursor to default
    End Sub

    ' Choose the scale type
    Private Sub V_Abs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles V_Abs.CheckedChanged, V_Percent.CheckedChanged
        ' This handler serves both radio buttons, so a single switch raises it twice and draws
        ' twice. Before the first draw it does nothing.
        If Not G_Init Then Exit Sub     ' Treatment when the combobox change but values are reset
        If V_Abs.Checked Then
            Mx_Val.Enabled = True
            Mx_Perc.Enabled = False
        Else
            Mx_Val.Enabled = False
            Mx_Perc.Enabled = True
        End If
        DrawG()
    End Sub

End Class
