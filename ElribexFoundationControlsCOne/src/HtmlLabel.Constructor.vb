' Parameterless constructor for HtmlLabel: runs the base constructor, then InitializeComponent.
Partial Class HtmlLabel

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

End Class
