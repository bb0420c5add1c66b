Imports Elribex.Foundation.Basics.Drawing

''' <summary>
''' Line, area and text attributes for drawing one object. An attribute that is Nothing is not
''' drawn and not offered for editing.
''' </summary>
Public Class DrawStyle

    Public Property LineAttribute As LineAttribute = Nothing
    Public Property AreaAttribute As AreaAttribute = Nothing
    Public Property TextAttribute As TextAttribute = Nothing

    ''' <summary>
    ''' Starts with no attribute; set them or call the Initialize methods.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a default attribute for each flag set in Attributes.
    ''' </summary>
    Public Sub New(Attributes As AttributeType)
        If Attributes.HasFlag(AttributeType.Line) Then InitializeLineStyle()
        If Attributes.HasFlag(AttributeType.Area) Then InitializeAreaStyle()
        If Attributes.HasFlag(AttributeType.Text) Then TextAttribute = New TextAttribute
    End Sub

    Public Sub InitializeLineStyle()
        LineAttribute = New LineAttribute
    End Sub

    Public Sub InitializeAreaStyle()
        AreaAttribute = New AreaAttribute
    End Sub

    ''' <summary>
    ''' A copy whose attributes are new objects, so changing one style leaves the other as it was.
    ''' </summary>
    Public Function Clone() As DrawStyle
        Dim Copy As New DrawStyle
        If LineAttribute IsNot Nothing Then Copy.LineAttribute = LineAttribute.Copy
        If AreaAttribute IsNot Nothing Then Copy.AreaAttribute = AreaAttribute.Copy
        If TextAttribute IsNot Nothing Then Copy.TextAttribute = TextAttribute.Copy
        Return Copy
    End Function

End Class
