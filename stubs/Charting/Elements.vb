' Stand-in for the .NET Framework chart control (System.Windows.Forms.DataVisualization.Charting),
' whose Mono build is an empty shell: the chart elements, with the members that sCalPAD uses.
' Properties keep what is set; a change of range or grid redraws the chart that holds it.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum IntervalAutoMode
        VariableCount
    End Enum

    Public Enum DateTimeIntervalType
        Number
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        Dot
    End Enum

    Public Enum TickMarkStyle
        AcrossAxis
    End Enum

    Public Enum TextOrientation
        Rotated270
    End Enum

    Public Enum ChartImageAlignmentStyle
        Center
    End Enum

    Public Enum ChartImageWrapMode
        Scaled
    End Enum

    Public Enum Docking
        Top
        Bottom
    End Enum

    ''' <summary>
    ''' Each enum in this stub holds only some of the members of the framework's enum of the same
    ''' name.
    ''' </summary>
    Public Enum SeriesChartType
        Line
    End Enum

    ''' <summary>Something a chart draws: a change to it repaints that chart.</summary>
    Public MustInherit Class ChartElement
        Friend chart As Chart

        ''' <summary>Sets a property's field and repaints the chart.</summary>
        Protected Sub Change(ByRef field As Double, ByVal value As Double)
            field = value
            If chart IsNot Nothing Then chart.Invalidate()
        End Sub
    End Class

    ''' <summary>The chart's lists; adding or removing an element repaints the chart.</summary>
    Public Class ChartElementCollection(Of T As ChartElement)
        Inherits Collection(Of T)
        Private ReadOnly owner As Chart

        Friend Sub New(ByVal owner As Chart)
            Me.owner = owner
        End Sub

        ''' <summary>
        ''' No name check is made here, so this stub adds an element even when another element of
        ''' the same list already has its Name. The framework's control refuses such a duplicate
        ''' with an ArgumentException.
        ''' </summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            item.chart = owner
            Dim area = TryCast(item, ChartArea)
            If area IsNot Nothing Then
                For Each ax In {area.AxisX, area.AxisX2, area.AxisY, area.AxisY2}
                    ax.chart = owner
                    ax.MajorGrid.chart = owner
                    ax.MinorGrid.chart = owner
                    ax.MajorTickMark.chart = owner
                Next
            End If
            owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            owner.Invalidate()
        End Sub
    End Class

    Public Class Grid
        Inherits ChartElement
        Private mInterval As Double = Double.NaN

        ''' <summary>Spacing of the lines; NaN (automatic) or 0 draws none. As in the framework's
        ''' control, a negative spacing is refused.</summary>
        Public Property Interval As Double
            Get
                Return mInterval
            End Get
            Set(ByVal value As Double)
                If value < 0 Then Throw New ArgumentException("Interval must not be negative.", NameOf(value))
                Change(mInterval, value)
            End Set
        End Property
        Public Property IntervalOffset As Double
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property IntervalType As DateTimeIntervalType
        Public Property LineColor As Color = Color.Black
        Public Property LineDashStyle As ChartDashStyle
        Public Property Enabled As Boolean = True
    End Class

    Public Class TickMark
        Inherits Grid
        Public Property TickMarkStyle As TickMarkStyle
    End Class

    Public Class Axis
        Inherits ChartElement
        Private mMinimum As Double = Double.NaN
        Private mMaximum As Double = Double.NaN
        Private mInterval As Double = Double.NaN
        ' The range this axis was last drawn with, read back while an end is automatic (NaN).
        Friend drawnMinimum As Double = Double.NaN
        Friend drawnMaximum As Double = Double.NaN

        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New TickMark
        Public Property Title As String = ""
        Public Property TitleFont As Font
        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property IsMarginVisible As Boolean = True
        Public Property IsStartedFromZero As Boolean = True
        Public Property TextOrientation As TextOrientation

        Public Property Minimum As Double
            Get
                Return If(Double.IsNaN(mMinimum), drawnMinimum, mMinimum)
            End Get
            Set(ByVal value As Double)
                Change(mMinimum, value)
            End Set
        End Property

        Public Property Maximum As Double
            Get
                Return If(Double.IsNaN(mMaximum), drawnMaximum, mMaximum)
            End Get
            Set(ByVal value As Double)
                Change(mMaximum, value)
            End Set
        End Property

        Public Property Interval As Double
            Get
                Return mInterval
            End Get
            Set(ByVal value As Double)
                Change(mInterval, value)
            End Set
        End Property

        ''' <summary>The range to draw: the ends that are set, the data's range for NaN ends.</summary>
        Friend Sub Fit(ByVal dataMin As Double, ByVal dataMax As Double)
            ' The automatic range is the data's bare minimum and maximum. IsStartedFromZero and
            ' IsMarginVisible are kept but ignored, whereas the framework's control widens an
            ' automatic range to take in zero and a margin.
            drawnMinimum = If(Double.IsNaN(mMinimum), dataMin, mMinimum)
            drawnMaximum = If(Double.IsNaN(mMaximum), dataMax, mMaximum)
            If Not drawnMinimum < drawnMaximum Then
                If Double.IsNaN(mMaximum) Then drawnMaximum = drawnMinimum + 1 Else drawnMinimum = drawnMaximum - 1
            End If
        End Sub
    End Class

    Public Class Cursor
        Public Property AutoScroll As Boolean = True
    End Class

    Public Class ChartArea
        Inherits ChartElement
        Public Property Name As String = ""
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisX2 As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property AxisY2 As New Axis
        Public ReadOnly Property CursorX As New Cursor
        Public ReadOnly Property CursorY As New Cursor
        Public Property BackImageAlignment As ChartImageAlignmentStyle
        Public Property BackImageWrapMode As ChartImageWrapMode
    End Class

    Public Class Legend
        Inherits ChartElement
        Public Property Name As String = ""
        Public Property Font As Font
        Public Property IsTextAutoFit As Boolean = True
    End Class

    Public Class Title
        Inherits ChartElement
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Font As Font
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Docking As Docking
        Public Property DockedToChartArea As String = ""
        Public Property IsDockedInsideChartArea As Boolean = True
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Function AddXY(ByVal xValue As Double, ByVal yValue As Double) As Integer
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Inherits ChartElement
        Public Property Name As String = ""
        Public Property LegendText As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public ReadOnly Property Points As New DataPointCollection
    End Class

End Namespace
