Imports System.Drawing

'Macht ein Formular im Programm mit dem TechnischenSupport-Text
Public Class SupportForm
  Inherits Form

  ''' <summary>
  ''' The dialog is built in code without a designer. The text box is read-only, and the caller
  ''' shows the form.
  ''' </summary>
  Sub New(SupportText As String)
    ' Titel des technische Support Formulars.
    Text = "Technischer Support"

    ' Ausgestattet mit den wesentlichen Eigenschaften fuer ein Meldungsfenster.
    FormBorderStyle = FormBorderStyle.FixedDialog
    MaximizeBox = False
    MinimizeBox = False
    StartPosition = FormStartPosition.CenterParent
    ShowInTaskbar = False

    ' Die Formulargroesse anpassen.
    ClientSize = New Size(474, 375)

    ' Text Textfeld.
    Dim txtInfo As TextBox = New TextBox()
    txtInfo.Parent = Me
    txtInfo.Name = "txtInfo"
    txtInfo.Location = New Point(3, 3)
    txtInfo.Size = New Size(468, 330)
    txtInfo.Multiline = True
    txtInfo.ReadOnly = True
    txtInfo.TextAlign = HorizontalAlignment.Center
    txtInfo.ScrollBars = ScrollBars.Vertical
    txtInfo.Text = SupportText
    txtInfo.SelectionStart = 0

    ' Schließen-Button.
    Dim btnClose As Button = New Button()
    btnClose.Parent = Me
    btnClose.Name = "btnClose"
    btnClose.Text = "Schließen"
    btnClose.Size = New Size(90, 25)
    ' This centres on the outer window width, including borders, not on ClientSize.
    btnClose.Location = New Point(CInt((Me.Size.Width - btnClose.Size.Width) / 2), 345)
    AddHandler btnClose.Click, AddressOf ButtonCloseOnClick
    btnClose.TabIndex = 0

    ' Macht den btnClose zum Akzeptierenbutton und zum Ablehnungsbutton.
    Me.AcceptButton = btnClose
    Me.CancelButton = btnClose

  End Sub

  Private Sub ButtonCloseOnClick(obj As Object, ea As EventArgs)
    Me.Close()
  End Sub

End Class
