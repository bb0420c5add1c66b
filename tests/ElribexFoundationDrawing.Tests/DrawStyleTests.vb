Imports System.Drawing
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Drawing
Imports Xunit

Public Class DrawStyleTests

    <Fact>
    Public Sub AttributeFlagsChooseTheAttributesAndCloneIsDeep()
        ' The flags decide which attributes exist, so a Line-only style leaves Area and Text as
        ' Nothing.
        Dim lineOnly As New DrawStyle(AttributeType.Line)
        Assert.NotNull(lineOnly.LineAttribute)
        Assert.Null(lineOnly.AreaAttribute)
        Assert.Null(lineOnly.TextAttribute)

        Dim s As New DrawStyle(AttributeType.Line Or AttributeType.Area)
        s.LineAttribute.Color = Color.Red
        s.AreaAttribute.ForeColor = Color.Green
        ' The clone is taken before the original's attributes change. Its unchanged values show it
        ' holds its own attribute objects; it also keeps Red as a known colour and still has no
        ' Text attribute.
        Dim c As DrawStyle = s.Clone()
        s.LineAttribute.Color = Color.Blue
        s.AreaAttribute.ForeColor = Color.Yellow
        Assert.Equal(Color.Red, c.LineAttribute.Color)
        Assert.Equal(KnownColor.Red, c.LineAttribute.KnownColor)
        Assert.Equal(Color.Green, c.AreaAttribute.ForeColor)
        Assert.Null(c.TextAttribute)
    End Sub
End Class
