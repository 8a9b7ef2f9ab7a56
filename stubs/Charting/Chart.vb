' Stand-in for the chart control of System.Windows.Forms.DataVisualization, whose Mono build is an
' empty skeleton that throws. It keeps what the code sets (chart areas with their axes, positions and
' strip lines, series with their points, titles, legends) so that it can be read back, draws nothing
' but its background, and saves that picture; for the EMF formats it writes an empty enhanced
' metafile of the control's size. Only the types and members that the program uses are here.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartValueType
        Auto
        [Double]
        [Single]
        Int32
        Int64
        [String]
    End Enum

    Public Enum SeriesChartType
        Point
        FastPoint
        Line
        FastLine
        Column
        StackedColumn
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    Public Enum DateTimeIntervalType
        Auto
        Number
    End Enum

    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum

    Public Enum MarkerStyle
        None
        Square
        Circle
        Diamond
        Triangle
        Cross
        Star4
    End Enum

    Public Enum ChartHatchStyle
        None
        Cross
    End Enum

    Public Enum LegendStyle
        Column
        Row
        Table
    End Enum

    Public Enum TickMarkStyle
        None
        OutsideArea
        InsideArea
        AcrossAxis
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum

    Public Enum TextOrientation
        Auto
        Horizontal
        Rotated90
        Rotated270
        Stacked
    End Enum

    Public Enum ChartImageFormat
        Jpeg
        Png
        Bmp
        Tiff
        Gif
        Emf
        EmfDual
        EmfPlus
    End Enum

    Public Enum ChartElementType
        [Nothing]
        DataPoint
    End Enum

    Public Enum BorderSkinStyle
        None
        Emboss
        Raised
        Sunken
    End Enum

    ''' <summary>A list of chart elements that can also be reached by name.</summary>
    Public Class NamedCollection(Of T As {ChartNamedElement, New})
        Inherits Collection(Of T)

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                ' A name with no match gives Nothing here, whereas the library's name indexer
                ' throws ArgumentException.
                Return FindByName(name)
            End Get
        End Property

        ''' <summary>
        ''' Neither this Add nor the inherited Add(T) checks names, so a duplicate name is stored
        ''' and lookups by that name find the first one. The library throws ArgumentException when a
        ''' name is already in the collection.
        ''' </summary>
        Public Overloads Function Add(name As String) As T
            Dim e As New T With {.Name = name}
            Add(e)
            Return e
        End Function

        Public Function FindByName(name As String) As T
            For Each e In Me
                If e.Name = name Then Return e
            Next
            Return Nothing
        End Function

        Public Function IndexOf(name As String) As Integer
            For i = 0 To Count - 1
                If Me(i).Name = name Then Return i
            Next
            Return -1
        End Function
    End Class

    Public Class ChartNamedElement
        Public Property Name As String = ""
    End Class

    ''' <summary>
    ''' Setting X, Y, Width or Height here leaves Auto as it was and accepts any value. The library
    ''' sets Auto to False when one of them is set, and throws for values outside 0 to 100.
    ''' </summary>
    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single

        Public Function ToRectangleF() As RectangleF
            Return New RectangleF(X, Y, Width, Height)
        End Function
    End Class

    Public Class AxisScaleView
        Public Property Position As Double = Double.NaN
        Public Property Size As Double = Double.NaN
        Public Property SmallScrollSize As Double = Double.NaN

        ''' <summary>
        ''' The type argument is ignored because this stub has no SizeType. In the library it
        ''' becomes the view's SizeType.
        ''' </summary>
        Public Sub Zoom(viewStart As Double, viewEnd As Double, Optional type As DateTimeIntervalType = DateTimeIntervalType.Number)
            Position = viewStart
            Size = viewEnd - viewStart
        End Sub
    End Class

    Public Class AxisScrollBar
        Public Property Enabled As Boolean = True
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
    End Class

    Public Class TickMark
        Inherits Grid
        Public Property TickMarkStyle As TickMarkStyle = TickMarkStyle.OutsideArea
        Public Property Size As Single = 1
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Black
        Public Property Format As String = ""
        Public Property Angle As Integer
        Public Property TruncatedLabels As Boolean
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
    End Class

    Public Class StripLine
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property IntervalType As DateTimeIntervalType
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property StripWidth As Double
        Public Property StripWidthType As DateTimeIntervalType
        Public Property BackColor As Color
        Public Property BackHatchStyle As ChartHatchStyle
        Public Property BackSecondaryColor As Color
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property Text As String = ""
        Public Property TextOrientation As TextOrientation
        Public Property TextAlignment As StringAlignment
        Public Property TextLineAlignment As StringAlignment
        Public Property ToolTip As String = ""
    End Class

    Public Class Axis
        Public Property Enabled As Boolean = True
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property IntervalOffset As Double
        Public Property Crossing As Double = Double.NaN
        Public Property IsStartedFromZero As Boolean = True
        Public Property IsReversed As Boolean
        Public Property IsMarginVisible As Boolean = True
        Public Property IsLabelAutoFit As Boolean = True
        Public Property LabelAutoFitMaxFontSize As Integer = 10
        Public Property LabelAutoFitMinFontSize As Integer = 6
        Public Property MaximumAutoSize As Single = 75
        Public Property Title As String = ""
        Public Property TitleFont As Font
        Public Property TitleForeColor As Color = Color.Black
        Public Property TitleAlignment As StringAlignment = StringAlignment.Center
        Public Property TextOrientation As TextOrientation
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property LabelStyle As New LabelStyle
        Public Property MajorGrid As New Grid
        Public Property MinorGrid As New Grid With {.Enabled = False}
        Public Property MajorTickMark As New TickMark
        Public Property MinorTickMark As New TickMark With {.Enabled = False}
        Public ReadOnly Property StripLines As New Collection(Of StripLine)
        Public ReadOnly Property ScaleView As New AxisScaleView
        Public ReadOnly Property ScrollBar As New AxisScrollBar

        ''' <summary>Asks for round scale values; the stand-in draws no scale, so it keeps the values as set.</summary>
        Public Sub RoundAxisValues()
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public Property Visible As Boolean = True
        Public Property BackColor As Color = Color.White
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle
        Public Property AlignWithChartArea As String = ""
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
        Public Property AxisX2 As New Axis
        Public Property AxisY2 As New Axis
        Public Property Position As New ElementPosition
        Public Property InnerPlotPosition As New ElementPosition
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property Color As Color
        Public Property Label As String = ""
        Public Property ToolTip As String = ""
        Public Property AxisLabel As String = ""
        Public Property IsEmpty As Boolean

        Public Sub New()
            YValues = {0.0}
        End Sub

        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = {yValue}
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ''' <summary>Adds a point; a string or date X is kept as the point's label, its XValue is then its rank.</summary>
        Public Function AddXY(xValue As Object, ParamArray yValue As Object()) As Integer
            Dim p As New DataPoint With {.YValues = Array.ConvertAll(yValue, Function(v) Convert.ToDouble(v))}
            If TypeOf xValue Is String Then
                p.AxisLabel = CStr(xValue)
                p.XValue = Count + 1
            Else
                p.XValue = Convert.ToDouble(xValue)
            End If
            Add(p)
            Return Count - 1
        End Function

        Public Function AddY(ParamArray yValue As Object()) As Integer
            Return AddXY(CDbl(Count + 1), yValue)
        End Function
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property LegendText As String = ""
        Public Property Color As Color
        Public Property BorderWidth As Integer = 1
        Public Property BorderColor As Color
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property MarkerStyle As MarkerStyle
        Public Property MarkerSize As Integer = 5
        Public Property MarkerColor As Color
        Public Property IsVisibleInLegend As Boolean = True
        Public Property IsValueShownAsLabel As Boolean
        Public Property XValueType As ChartValueType
        Public Property YValueType As ChartValueType
        Public Property XAxisType As AxisType
        Public Property YAxisType As AxisType
        Public Property ToolTip As String = ""
        Public Property Enabled As Boolean = True
        Public ReadOnly Property Points As New DataPointCollection

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class LegendItem
        Public Property Name As String = ""
        Public Property Color As Color
        Public Property ImageStyle As Integer
    End Class

    Public Class LegendItemCollection
        Inherits Collection(Of LegendItem)

        Public Overloads Function Add(color As Color, text As String) As Integer
            Add(New LegendItem With {.Color = color, .Name = text})
            Return Count - 1
        End Function
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property Docking As Docking = Docking.Right
        Public Property Alignment As StringAlignment
        Public Property LegendStyle As LegendStyle = LegendStyle.Table
        Public Property DockedToChartArea As String = ""
        Public Property IsDockedInsideChartArea As Boolean = True
        Public Property IsTextAutoFit As Boolean = True
        Public Property AutoFitMinFontSize As Integer = 7
        Public Property TextWrapThreshold As Integer = 25
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property ForeColor As Color = Color.Black
        Public Property Title As String = ""
        Public Property Position As New ElementPosition
        Public ReadOnly Property CustomItems As New LegendItemCollection
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color
        Public Property Docking As Docking = Docking.Top
        Public Property DockingOffset As Integer
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property DockedToChartArea As String = ""
        Public Property IsDockedInsideChartArea As Boolean = True
        Public Property Position As New ElementPosition

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class TitleCollection
        Inherits NamedCollection(Of Title)

        ''' <summary>Adds a title; unlike the other collections, the string is the title's text.</summary>
        Public Overloads Function Add(text As String) As Title
            Dim t As New Title(text)
            Add(t)
            Return t
        End Function
    End Class

    Public Class BorderSkin
        Public Property SkinStyle As BorderSkinStyle
        Public Property PageColor As Color
    End Class

    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType
        Public Property PointIndex As Integer = -1
        Public Property Series As Series
        Public Property ChartArea As ChartArea
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)
        Public ReadOnly Property Series As New NamedCollection(Of Series)
        Public ReadOnly Property Legends As New NamedCollection(Of Legend)
        Public ReadOnly Property Titles As New TitleCollection
        Public Property BorderlineColor As Color
        Public Property BorderlineWidth As Integer = 1
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property BorderSkin As New BorderSkin

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Nothing is drawn, so no point is ever hit.</summary>
        Public Function HitTest(x As Integer, y As Integer) As HitTestResult
            Return New HitTestResult
        End Function

        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Using f As New FileStream(imageFileName, FileMode.Create)
                SaveImage(f, format)
            End Using
        End Sub

        Public Sub SaveImage(imageStream As Stream, format As ChartImageFormat)
            Select Case format
                Case ChartImageFormat.Emf, ChartImageFormat.EmfDual, ChartImageFormat.EmfPlus
                    WriteEmptyEmf(imageStream)
                Case ChartImageFormat.Jpeg : SaveImage(imageStream, ImageFormat.Jpeg)
                Case ChartImageFormat.Bmp : SaveImage(imageStream, ImageFormat.Bmp)
                Case ChartImageFormat.Tiff : SaveImage(imageStream, ImageFormat.Tiff)
                Case ChartImageFormat.Gif : SaveImage(imageStream, ImageFormat.Gif)
                Case Else : SaveImage(imageStream, ImageFormat.Png)
            End Select
        End Sub

        Public Sub SaveImage(imageFileName As String, format As ImageFormat)
            Using f As New FileStream(imageFileName, FileMode.Create)
                SaveImage(f, format)
            End Using
        End Sub

        Public Sub SaveImage(imageStream As Stream, format As ImageFormat)
            If format.Equals(ImageFormat.Emf) Then
                WriteEmptyEmf(imageStream)
                Return
            End If
            Using b As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                Using g = Graphics.FromImage(b)
                    g.Clear(BackColor)
                End Using
                b.Save(imageStream, format)
            End Using
        End Sub

        ''' <summary>An enhanced metafile with only its header and end records, of the control's size.</summary>
        Private Sub WriteEmptyEmf(s As Stream)
            Dim w = Math.Max(1, Width), h = Math.Max(1, Height)
            Dim bw As New BinaryWriter(s)
            For Each v In {1, 108, 0, 0, w - 1, h - 1, 0, 0, w * 2540 \ 96, h * 2540 \ 96, &H464D4520, &H10000, 128, 2}
                bw.Write(v)
            Next
            bw.Write(CShort(1)) : bw.Write(CShort(0))
            For Each v In {0, 0, 0, 1920, 1080, 508, 286, 0, 0, 0, 508000, 285750, 14, 20, 0, 16, 20}
                bw.Write(v)
            Next
            bw.Flush()
        End Sub
    End Class
End Namespace
