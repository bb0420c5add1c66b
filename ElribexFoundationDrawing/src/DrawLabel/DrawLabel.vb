' A named label that owns one DrawLabelStyle and keeps its display text and visibility. The
' constructor stores the name and then calls Init, which builds the style with a reference back to
' this label and copies the name into the text. A new label therefore shows its name until Text is
' set.
Namespace DrawLabel

    Public Class DrawLabel

        Private _LabelName As String = ""
        Private _Text As String = String.Empty

        ''' <summary>
        ''' Only Init assigns this field, and Style is read-only, so a label keeps the same style
        ''' object for its whole lifetime.
        ''' </summary>
        Private _Style As DrawLabelStyle = Nothing

        Private _Visible As Boolean = True

        Public Sub New(Name As String)

            _LabelName = Name

            ' Init must run after _LabelName is set, because it copies LabelName into _Text;
            ' calling it earlier would copy the field's initial value instead of the name.
            Call Init()

        End Sub

        Private Sub Init()
            _Style = New DrawLabelStyle(Me)
            _Text = LabelName
        End Sub

        Public ReadOnly Property Style As DrawLabelStyle
            Get
                Return _Style
            End Get
        End Property

        Public ReadOnly Property LabelName As String
            Get
                Return _LabelName
            End Get
        End Property

        ''' <summary>
        ''' The setter stores any value without checks, Nothing included, and it never changes
        ''' LabelName.
        ''' </summary>
        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(value As String)
                _Text = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
            End Set
        End Property

    End Class

End Namespace
