Imports System.IO

Public Class AboutForm
    Inherits ccBaseRibbonForm

#Region " Fields "

    ''' <summary>
    ''' Copied from the constructor's ShowReadMe argument; the constructor checks it to decide
    ''' whether to build the read-me section.
    ''' </summary>
    Private _ShowReadme As Boolean = False
    ''' <summary>
    ''' Holds the full license folder path, exe directory plus folder name, and is set only when the
    ''' read-me section is requested.
    ''' </summary>
    Private _LicenseFolder As String = ""
    Private Authors As String = "XY, ZQW"
    Private _ReadMeFileName As String = "ReadMe.txt"

#End Region ' Fields

#Region " Constructors "

    ''' <summary>
    ''' Year arguments of zero or less mean "not given": a missing start year drops the range
    ''' prefix, and a missing end year falls back to the executable's file date.
    ''' </summary>
    Public Sub New(CompanyName As String, bm As Bitmap, Optional ProgramName As String = "", Optional StartCopyRightYear As Integer = 0, Optional EndCopyRightYear As Integer = 0, Optional ShowReadMe As Boolean = False, Optional LicenseFolderName As String = "License")

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        Dim licenseExists As Boolean = False
        Dim copyRight As String = ""
        Dim progCopyRight As String = ""

        _ShowReadme = ShowReadMe

        Text = "Info über "
        ' An empty ProgramName makes the title end in the generic "das Programm".
        If ProgramName = "" Then Text &= "das Programm" Else Text &= ProgramName

        'Allgemeine Eigenschaften des Fensters ---------------------------------------
        FormBorderStyle = FormBorderStyle.FixedDialog             'Nur Button OK und ggf. Button
        ' Hilfe
        MaximizeBox = False                                       'Kein "Aximieren-Button
        MinimizeBox = False                                       'Kein "Minimieren-Button"
        StartPosition = FormStartPosition.CenterParent            'Zentriert vor Parentfenster
        ShowInTaskbar = False                                     'Wird NICHT in der Taskbar angezeigt
        ' Base client size without a read-me; the read-me branch enlarges it later.
        ClientSize = New Size(461, 370)                           'Breite und Höhe - ein extra
        ' Label und ein - ein extra Button wird
        ' unten hinzugefügt.

        'Fenstereinschalt-Logo ----------------------------------------------------------
        Dim logo As New PictureBox
        With logo
            .Parent = Me
            .Name = "picInfo"
            .BorderStyle = BorderStyle.None
            .Location = New Point(3, 3)
            .Size = New Size(455, 285)
            .Image = bm
        End With

        'Label: Versionsnummer --------------------------------------------------------
        Dim lblName As New Label
        With lblName
            .Parent = Me
            .Name = "lblInfo"
            .Size = New Size(455, 15)
            ' Centers using the form's outer Size, not the client width. The Double result is
            ' narrowed to Integer: an outer width of 477 gives (477 - 455) / 2 = 11.
            .Location = New Point((Size.Width - lblName.Size.Width) / 2, 300)
            .TextAlign = ContentAlignment.TopCenter
            .Text = "Version " & Application.ProductVersion
        End With

        'Copyright-Label setzen --------------------------------------------------------------
        Dim lblInfo As New Label
        With lblInfo
            .Parent = Me
            .Name = "lblCopyright"
            .Size = New Size(455, 15)
            ' Uses lblName's width, which is also 455, so both labels share the same X.
            .Location = New Point((Size.Width - lblName.Size.Width) / 2, 315)
            .TextAlign = ContentAlignment.TopCenter

            'Anfangs- und Endjahr in Variable schreiben
            If StartCopyRightYear > 0 Then
                ' For example, start 2015 and end 2020 give "© 2015 - 2020 CompanyName. Alle
                ' Rechte vorbehalten."
                copyRight = Format(StartCopyRightYear, "0") & " - "
            Else copyRight = ""
            End If

            If EndCopyRightYear > 0 Then
                progCopyRight = Format(EndCopyRightYear, "0") & " "
            Else
                Try
                    ' Takes the year of the executable's last write time. If that fails, the year
                    ' is left out, so the label shows only the optional start range and the
                    ' company.
                    progCopyRight = Format(File.GetLastWriteTime(Application.ExecutablePath), "yyyy") & " "
                Catch
                    progCopyRight = ""
                End Try
            End If

            .Text = "© " & copyRight & progCopyRight & CompanyName & ". Alle Rechte vorbehalten."
        End With

        'Close Button ------------------------------------------------------------------------------
        Dim btnClose As New Button
        With btnClose
            .Parent = Me
            .Name = "btnClose"
            .Text = "Schließen"
            .Size = New Size(90, 25)
            .Location = New Point((Size.Width - .Size.Width) / 2, 340)
            AddHandler .Click, AddressOf ButtonCloseOnClick
            .TabIndex = 0
            ' The button serves as both accept and cancel button, so Enter and Esc both close the
            ' dialog.
            AcceptButton = btnClose
            CancelButton = btnClose
        End With

        'Txtfeld für die Lizenzangaben hinzufügen und nach License durchsuchen --------------------------------------------
        If _ShowReadme Then
            _LicenseFolder = IO.Path.GetDirectoryName(Application.ExecutablePath) & IO.Path.DirectorySeparatorChar & LicenseFolderName
            licenseExists = Directory.Exists(_LicenseFolder)

            ' The name is fixed and looked up only in the executable's directory. If the file is
            ' missing, no text box is added and the form keeps its base size.
            Dim readmeFileName As String = IO.Path.GetDirectoryName(Application.ExecutablePath) & IO.Path.DirectorySeparatorChar & "ReadMe.txt"

            If File.Exists(readmeFileName) Then
                Dim readMeText As String = File.ReadAllText(readmeFileName)
                ' The folder hint is appended whenever a folder name is given, whether or not the
                ' folder exists.
                If LicenseFolderName <> "" Then
                    readMeText &= vbNewLine & vbNewLine & "Die Lizenzdateien können Sie im Ordner " & LicenseFolderName & " einsehen."
                End If


                'Txtbox hinzufügen -------------------------------------------------------------------------------------
                Dim licensebox As New TextBox
                With licensebox
                    .Parent = Me
                    .Name = "txtLicense"
                    .Multiline = True

                    'Textboxhöhe berechnen
                    Dim g As Graphics
                    g = licensebox.CreateGraphics()
                    ' Measures the text wrapped to the box width, adds 10 pixels of padding and
                    ' caps the result at 150. A measured 80 gives 90, while 300 gives 150 and the
                    ' vertical scrollbar covers the rest.
                    Dim licenseHeight As Integer = CInt(g.MeasureString(readMeText, licensebox.Font, Width - 20).Height) + 10
                    If licenseHeight > 150 Then licenseHeight = 150

                    'Text schreiben
                    .Text = readMeText
                    .Size = New Size(Width - 20, licenseHeight)           'Breite und Höhe - eine Zeile
                    ' Takes the close button's old Y of 340, so the button is moved below the box.
                    .Location = New Point(10, 340)
                    .ScrollBars = ScrollBars.Vertical

                    'Close Button neu Positionieren -----------------------------------------------------------------------
                    btnClose.Location = New Point((Size.Width - btnClose.Size.Width) / 2, 360 + licensebox.Height)

                    'Form skalieren
                    ClientSize = New Size(461, 390 + licensebox.Height)

                    .Visible = True
                End With
            End If

        End If

    End Sub

#End Region ' Constructors

#Region " Event Handlers "

    ''' <summary>
    ''' Wired to the close button in the constructor; closing ends the dialog.
    ''' </summary>
    Private Sub ButtonCloseOnClick(obj As Object, ea As EventArgs)
        Close()
    End Sub

#End Region ' Event Handlers


End Class
