Option Explicit On
Option Strict On


Imports C1.Win.C1Chart
''' <summary>
''' Klasse zur Definition von variablen, nicht im C1Chart enthaltenen Attributen
''' </summary>
''' <remarks></remarks>
Public Class ChartTag

#Region " Privates "

    ''' <summary>
    ''' Set only by the TableEdit constructor; the Eigenschaften constructor leaves it Nothing.
    ''' </summary>
    Private _LastPanel As C1.Win.C1SplitContainer.C1SplitterPanel = Nothing

    'Abweichende Eigenschaften
    Private _TitleFont As System.Drawing.Font
    ''' <summary>
    ''' Each font and color pair overrides the matching chart text. Under the TableEdit
    ''' constructor the fonts stay Nothing and the colors stay Color.Empty, so readers must
    ''' handle both.
    ''' </summary>
    Private _TitleColor As System.Drawing.Color

    Private _ChoiceTitleXAchseFont As System.Drawing.Font
    Private _ChoiceTitleXAchseColor As System.Drawing.Color

    Private _ChoiceTitleYAchseFont As System.Drawing.Font
    Private _ChoiceTitleYAchseColor As System.Drawing.Color

    Private _ChoiceTitleY2AchseFont As System.Drawing.Font
    Private _ChoiceTitleY2AchseColor As System.Drawing.Color


    ''' <summary>
    ''' This initialiser and the one for _OutputFormat apply under both constructors.
    ''' </summary>
    Private _ChartStyle As ChartTools.ChartStyle = ChartTools.ChartStyle.none

    ''' <summary>
    ''' These are 0 under the TableEdit constructor and 0..100 under the Eigenschaften
    ''' constructor. No setter checks that a minimum stays below its maximum.
    ''' </summary>
    Private _Xmin As Double
    Private _Xmax As Double
    Private _Ymin As Double
    Private _Ymax As Double
    Private _Y2min As Double
    Private _Y2max As Double

    ''' <summary>
    ''' False under both constructors, since neither sets them to anything else.
    ''' </summary>
    Private _KeepAxisExtrema As Boolean
    Private _KeepLayout As Boolean
    Private _OutputFormat As ChartOutputRatio = ChartOutputRatio.LandScape
#End Region

#Region " Public "

    ''' <summary>
    ''' Full defaults: axes 0..100, all four title fonts Arial 16 in black, and no extra chart
    ''' style.
    ''' </summary>
    Public Sub New(ToolForm As Eigenschaften)
        _Xmin = 0
        _Xmax = 100
        _Ymin = 0
        _Ymax = 100
        _Y2min = 0
        _Y2max = 100

        _KeepAxisExtrema = False
        _KeepLayout = False
        Dim MyScreen As System.Windows.Forms.Screen = System.Windows.Forms.Screen.PrimaryScreen

        _TitleFont = New System.Drawing.Font("Arial", 16)
        _TitleColor = System.Drawing.Color.Black

        _ChoiceTitleXAchseFont = New System.Drawing.Font("Arial", 16)
        _ChoiceTitleXAchseColor = System.Drawing.Color.Black

        _ChoiceTitleYAchseFont = New System.Drawing.Font("Arial", 16)
        _ChoiceTitleYAchseColor = System.Drawing.Color.Black

        _ChoiceTitleY2AchseFont = New System.Drawing.Font("Arial", 16)
        _ChoiceTitleY2AchseColor = System.Drawing.Color.Black

        'Legenden
        _ChartStyle = ChartTools.ChartStyle.none


    End Sub

    ''' <summary>
    ''' Only LastPanel is set here; every other field keeps its type default or its initialiser.
    ''' </summary>
    Public Sub New(ToolForm As TableEdit)
        _LastPanel = ToolForm.panSorting
    End Sub

    ''' <summary>
    ''' Sets or gets which Format is used for graph outputs
    ''' </summary>
    ''' <value> the<see cref="ChartOutputRatio">Ratio enumeration, see ChartOutputRatio for details</see></value>
    ''' <returns> value of current output format </returns>
    ''' <remarks> outdated due to the fact that there is no way back to portrait mode at the moment ..... </remarks>
    Public Property OutputFormat As ChartOutputRatio
        Get
            ' LandScape until set, under both constructors.
            Return _OutputFormat
        End Get
        Set(value As ChartOutputRatio)
            _OutputFormat = value
        End Set
    End Property

    ''' <summary>
    ''' fixes the dimensions of the chart. 
    ''' </summary>
    ''' <value>true or false</value>
    ''' <returns>value</returns>
    ''' <remarks>if true, graph dimensions are fixed to the given value, in case you resize the window. 
    ''' To be used in case you use the X/Y - coordinate- frames</remarks>
    Public Property KeepLayout As Boolean
        Get
            Return _KeepLayout
        End Get
        Set(value As Boolean)
            _KeepLayout = value
        End Set
    End Property

    ''' <summary>
    ''' In case of true, the actual axis layout is hold during the graph manipulation etc. 
    ''' </summary>
    ''' <value>true or false </value>
    ''' <returns> true or false</returns>
    ''' <remarks>Do note that sometimes the last graph dimensions are allocated and the graph can even be deformed</remarks>
    Public Property KeepAxisExtrema As Boolean
        Get
            Return _KeepAxisExtrema
        End Get
        Set(value As Boolean)
            _KeepAxisExtrema = value
        End Set
    End Property

    ''' <summary>
    ''' Bestimmt, welche zusätzlichen Chartelemente in der neuen WPF-Grafik eingefügt sind
    ''' </summary>
    ''' <value>a <see cref="ChartTools.ChartStyle">Chart-style Enumeration</see></value>
    ''' <returns> current style </returns>
    ''' <remarks>As asserted, you can add different chart elements beside the graph (e.g. legend etc.)</remarks>
    Public Property ChartStyle As ChartTools.ChartStyle
        Get
            Return _ChartStyle
        End Get
        Set(value As ChartTools.ChartStyle)
            _ChartStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets for chart-title to be used the title <see cref="System.Drawing.Font">Font</see> 
    ''' </summary>
    ''' <value>the Font</value>
    ''' <returns></returns>
    ''' <remarks>To be used in case of text- and title formatting</remarks>
    Public Property TitleFont As System.Drawing.Font
        Get
            Return _TitleFont
        End Get
        Set(value As System.Drawing.Font)
            ' Stores the caller's Font object itself rather than a copy, so it stays shared
            ' with whoever passed it.
            _TitleFont = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets for chart-title to be used the title <see cref="System.Drawing.Color">Text Color</see>
    ''' </summary>
    ''' <value> the color </value>
    ''' <returns></returns>
    ''' <remarks>To be used in case of graph text- and title formatting</remarks>
    Public Property TitleColor As System.Drawing.Color
        Get
            Return _TitleColor
        End Get
        Set(value As System.Drawing.Color)
            _TitleColor = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets for graph x-axis to be used the x-axis <see cref="System.Drawing.Font">Font</see>
    ''' </summary>
    ''' <value>the Font</value>
    ''' <returns></returns>
    ''' <remarks>To be used in case of graph x-axis text- and title formatting</remarks>
    Public Property ChoiceTitleXAchseFont As System.Drawing.Font
        Get
            Return _ChoiceTitleXAchseFont
        End Get
        Set(value As System.Drawing.Font)
            _ChoiceTitleXAchseFont = value
        End Set
    End Property


    ''' <summary>
    ''' Sets or gets for graph x-axis to be used the x-axis <see cref="System.Drawing.Color">text Color</see>
    ''' </summary>
    ''' <value>the color </value>
    ''' <returns></returns>
    ''' <remarks>To be used in case of graph x-axis text- and title formatting</remarks>
    Public Property ChoiceTitleXAchseColor As System.Drawing.Color
        Get
            Return _ChoiceTitleXAchseColor
        End Get
        Set(value As System.Drawing.Color)
            _ChoiceTitleXAchseColor = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets for graph y-y1-axis to be used the axis <see cref="System.Drawing.Font">Font</see> 
    ''' </summary>
    ''' <value>the Font</value>
    ''' <returns></returns>
    ''' <remarks>To be used in case of graph y- and y1-axis text- and title formatting</remarks>
    Public Property ChoiceTitleYAchseFont As System.Drawing.Font
        Get
            Return _ChoiceTitleYAchseFont
        End Get
        Set(value As System.Drawing.Font)
            _ChoiceTitleYAchseFont = value
        End Set
    End Property


    ''' <summary>
    ''' Sets or gets for graph y-y1-axis to be used the axis <see cref ="System.Drawing.Color">Color</see>
    ''' </summary>
    ''' <value>the color</value>
    ''' <returns></returns>
    ''' <remarks>To be used in case of graph y- and y1-axis text- and title formatting</remarks>
    Public Property ChoiceTitleYAchseColor As System.Drawing.Color
        Get
            Return _ChoiceTitleYAchseColor
        End Get
        Set(value As System.Drawing.Color)
            _ChoiceTitleYAchseColor = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets for graph y2-axis to be used the y2-axis <see cref="System.Drawing.Font">Font</see>
    ''' </summary>
    ''' <value> the font </value>
    ''' <returns></returns>
    ''' <remarks>To be used in case of graph y2-axis formatting</remarks>
    Public Property ChoiceTitleY2AchseFont As System.Drawing.Font
        Get
            Return _ChoiceTitleY2AchseFont
        End Get
        Set(value As System.Drawing.Font)
            _ChoiceTitleY2AchseFont = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets for graph y2-axis to be used the y2-axis <see cref="System.Drawing.Color">Color</see>
    ''' </summary>
    ''' <value> color </value>
    ''' <returns></returns>
    ''' <remarks>To be used in case of graph y2-axis formatting</remarks>
    Public Property ChoiceTitleY2AchseColor As System.Drawing.Color
        Get
            Return _ChoiceTitleY2AchseColor
        End Get
        Set(value As System.Drawing.Color)
            _ChoiceTitleY2AchseColor = value
        End Set
    End Property

    ''' <summary>
    ''' holds a graph predecessor to enable undo functions
    ''' </summary>
    ''' <value> chart </value>
    ''' <returns>chart value</returns>
    ''' <remarks>is technically a split container - large sizes are not recommended in terms of performance and memory </remarks>
    Public Property LastPanel As C1.Win.C1SplitContainer.C1SplitterPanel
        Get
            Return _LastPanel
        End Get
        Set(value As C1.Win.C1SplitContainer.C1SplitterPanel)
            ' Holds a reference to the panel; the panel stays shared with the caller.
            _LastPanel = value
        End Set
    End Property

    ''' <summary>
    ''' holds the maximum x-value if fixed by the user and used for timecourse graphs etc.
    ''' </summary>
    ''' <value>x-axis maximum</value>
    ''' <returns></returns>
    ''' <remarks>the fixed maximum </remarks>
    Public Property Xmax As Double
        Get
            ' Plain field access with no range check, like the five other axis limits below.
            Return _Xmax
        End Get
        Set(value As Double)
            _Xmax = value
        End Set
    End Property

    Public Property Xmin As Double
        Get
            Return _Xmin
        End Get
        Set(value As Double)
            _Xmin = value
        End Set
    End Property

    Public Property Ymax As Double
        Get
            Return _Ymax
        End Get
        Set(value As Double)
            _Ymax = value
        End Set
    End Property

    Public Property Ymin As Double
        Get
            Return _Ymin
        End Get
        Set(value As Double)
            _Ymin = value
        End Set
    End Property

    Public Property Y2max As Double
        Get
            Return _Y2max
        End Get
        Set(value As Double)
            _Y2max = value
        End Set
    End Property

    Public Property Y2min As Double
        Get
            Return _Y2min
        End Get
        Set(value As Double)
            _Y2min = value
        End Set
    End Property

#End Region

End Class
