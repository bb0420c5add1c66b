Option Explicit On
Option Strict On

Imports C1.Win.C1InputPanel
''' <summary>
''' Erzeugt das  <see cref="System.Windows.Forms.ContextMenu">Kontextmenü</see> für ein C1 Input Numeric Control. 
''' Das Menü wird erzeugt, wenn das <see cref="System.Windows.Forms.ContextMenu">Kontextmenü</see> 
''' für das Eingabefeld festgelegt wird
''' </summary>
''' <remarks></remarks>
Public Class InputNumContextMenu
    Inherits ContextMenu

#Region "private"
    ''' <summary>
    ''' WithEvents lets the Handles clauses below wire Click. Assigning a new MenuItem to either
    ''' field moves the handler to that item.
    ''' </summary>
    Private WithEvents MIDialog As MenuItem = Nothing
    Private WithEvents MICopy As MenuItem = Nothing

    Private NumBox As InputNumericBox = Nothing
#End Region


#Region "Public '"
    ''' <summary>
    ''' Konstruiert das Kontextmenü
    ''' </summary>
    ''' <param name="Box">das zugeordnete Eingabefeld</param>
    ''' <remarks></remarks>
    Public Sub New(Box As InputNumericBox)
        MyBase.New()

        ' F4 and Ctrl+C match the shortcuts of the chart menu's dialog and copy entries.
        MIDialog = New MenuItem("Einstellungen bearbeiten")
        With MIDialog
            .Shortcut = Shortcut.F4
            .ShowShortcut = True
        End With
        Me.MenuItems.Add(MIDialog)
        Dim MSeperator As New MenuItem("-")
        Me.MenuItems.Add(MSeperator)
        Me.MICopy = New MenuItem("Kopieren")
        With MICopy
            .Shortcut = Shortcut.CtrlC
            .ShowShortcut = True
        End With
        Me.MenuItems.Add(MICopy)

        ' Box may be Nothing; both handlers then do nothing.
        NumBox = Box
    End Sub


    ''' <summary>
    ''' Zeigt die Einstellungen...
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Editor_Click(sender As Object, e As EventArgs) Handles MIDialog.Click
        If NumBox IsNot Nothing Then
            Dim MyDialog As New InputNumDialog(NumBox)
            MyDialog.ShowDialog()
            MyDialog.Dispose()
        End If
    End Sub


    ''' <summary>
    ''' Kopiert den aktuellen Inhalt der Zelle in die Zwischenablage
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Copyr_Click(sender As Object, e As EventArgs) Handles MICopy.Click
        ' Empty text is skipped because Clipboard.SetText throws for a null or empty string.
        If NumBox IsNot Nothing AndAlso Not String.IsNullOrEmpty(NumBox.Text) Then
            Clipboard.SetText(NumBox.Text)
        End If
    End Sub

#End Region

End Class
