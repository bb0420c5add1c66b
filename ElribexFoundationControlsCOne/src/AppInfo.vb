''' <summary>
''' Shows a fixed-size window with facts about the running application, machine and process, laid
''' out as label and read-only text box pairs in a C1 input panel. The constructor sets up the
''' window and then calls ShowInfo, which fills in every text, sizes the separators and gives all
''' labels and text boxes the same widths. One button saves the panel as a PNG image, with both
''' buttons hidden during the capture. Another button closes the window. Two more buttons each open
''' a new AppDeepInfo window with a different listing.
''' </summary>
Public Class AppInfo

    ''' <summary>
    ''' Widths applied by the loop at the end of ShowInfo to every label, text box and the two
    ''' action buttons.
    ''' </summary>
    Private Const InputLabelWidth As Integer = 140
    Private Const InputTextBoxWidth As Integer = 600
    Private Const InputTextBoxHeight As Integer = 2 * 150
    Private Const InputButtonWidth As Integer = 100

    ''' <summary>
    ''' Holds only the most recently opened detail window, and each package or library click
    ''' replaces it with a new instance.
    ''' </summary>
    Private DeepInfo As AppDeepInfo = Nothing

    ''' <summary>
    ''' With OwnWindow False the form is not top-level and has no control box, which WinForms
    ''' requires before a form can be hosted inside another control.
    ''' </summary>
    Public Sub New(Optional OwnWindow As Boolean = False)
        InitializeComponent()
        RestoreWindowsSizeFromPreviusRun = False
        TopLevel = OwnWindow
        ControlBox = OwnWindow
        MaximizeBox = False
        MinimizeBox = False
        ShowIcon = False
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        Size = New System.Drawing.Size(760, 500)
        inpPanInfo.Dock = DockStyle.Fill
        inpPanInfo.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ShowInfo()
    End Sub

    Private Sub ShowInfo()
        ' The working set in bytes is formatted with the culture's group separator, so 52428800
        ' becomes "52,428,800 Byte" under a comma-grouping culture.
        Dim MemText As String = Environment.WorkingSet.ToString
        Dim MemInt As Integer = CInt(MemText)
        MemText = Format(MemInt, "###,###,###") & " " & "Byte"
        InputLabel1.Text = "Name"
        InputTextBox10.Text = Application.ProductName
        Text = "Informationen über " & Application.ProductName
        InputLabel2.Text = "Version"
        InputTextBox11.Text = Application.ProductVersion
        InputLabel3.Text = "Speicherort"
        InputTextBox3.Text = Application.ExecutablePath
        InputLabel4.Text = "Hersteller"
        InputTextBox4.Text = Application.CompanyName
        InputLabel5.Text = "Startverzeichnis"
        InputTextBox5.Text = Application.StartupPath

        InputLabel6.Text = "Computer"
        InputTextBox6.Text = Environment.MachineName
        InputLabel7.Text = "Betriebssystem"
        InputTextBox7.Text = Environment.OSVersion.ToString
        InputLabel8.Text = "Version"
        InputTextBox8.Text = Environment.Version.ToString
        InputLabel9.Text = "64 bit Betriebssystem"
        InputTextBox9.Text = Environment.UserName
        InputLabel11.Text = "Benutzer"
        InputTextBox1.Text = IIf(Environment.Is64BitOperatingSystem, "Ja", "Nein")
        InputLabel10.Text = "64 bit Programm"
        InputTextBox2.Text = IIf(Environment.Is64BitProcess, "Ja", "Nein")
        InputLabel12.Text = "Genutzter Speicher"
        InputTextBox12.Text = MemText

        InputLabel13.Text = "Bibliotheken"
        InputLabel14.Text = "Abhängigkeit"


        With InputButton1
            .Image = Nothing
            .Text = "Abbild erzeugen"
            .ToolTipText = "Erzeugt eine Bild-Datei, die z. B. eine Support-Anfrage begleiten kann."
            .HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
            .Width = InputButtonWidth
        End With
        With InputButton2
            .Image = Nothing
            .Text = "Schließen"
            .ToolTipText = "Schließt das Fenster"
            .HorizontalAlign = C1.Win.C1InputPanel.InputContentAlignment.Far
            .Width = InputButtonWidth
        End With

        ' The second separator has no line break, zero height and is shorter by two spacings and
        ' 200, so items after it share its row. If ChildSpacing.Width is 4, the first separator is
        ' 744 wide and the second 744 - 8 - 200 = 536.
        InputSeparator1.Width = 740 + inpPanInfo.ChildSpacing.Width
        InputSeparator2.Break = C1.Win.C1InputPanel.BreakType.None
        InputSeparator2.Width = InputSeparator1.Width - 2 * inpPanInfo.ChildSpacing.Width - 200
        InputSeparator2.Height = 0

        ' Runs after all texts are set and sizes every label and text box in the panel, including
        ' ones not named above, and makes each text box read-only.
        For Each ip As C1.Win.C1InputPanel.InputComponent In inpPanInfo.Items
            If TypeOf ip Is C1.Win.C1InputPanel.InputLabel Then
                With CType(ip, C1.Win.C1InputPanel.InputLabel)
                    .Width = InputLabelWidth
                End With
            End If
            If TypeOf ip Is C1.Win.C1InputPanel.InputTextBox Then
                With CType(ip, C1.Win.C1InputPanel.InputTextBox)
                    .Width = InputTextBoxWidth
                    .ReadOnly = True
                End With
            End If
        Next
    End Sub

    Private Sub PrintInfo()
        Using SaveFileDlg As New Windows.Forms.SaveFileDialog
        With SaveFileDlg
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            .Filter = "Portable Network Graphic|*.png"
            .Title = "Speichern der Informationen als Bild"
            .AddExtension = True
            ' The long date is appended to the name, and DefaultExt with AddExtension adds ".png"
            ' when the user types no extension.
            .FileName = Application.ProductName & "_Laufzeitumgebung_" & Now.ToLongDateString
            .RestoreDirectory = True
            .AutoUpgradeEnabled = True
            .DefaultExt = ".png"
            .ValidateNames = True
            .SupportMultiDottedExtensions = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Both buttons are hidden before DrawToBitmap so the saved image shows only the
                ' information. They are made visible again before the file is written.
                InputButton1.Visibility = C1.Win.C1InputPanel.Visibility.Hidden
                InputButton2.Visibility = C1.Win.C1InputPanel.Visibility.Hidden
                Using ImgBMP As System.Drawing.Bitmap =
                    New System.Drawing.Bitmap(inpPanInfo.Width, inpPanInfo.Height)
                inpPanInfo.DrawToBitmap(ImgBMP,
                                        New System.Drawing.Rectangle(0, 0,
                                        inpPanInfo.Width, inpPanInfo.Height))
                InputButton1.Visibility = C1.Win.C1InputPanel.Visibility.Visible
                InputButton2.Visibility = C1.Win.C1InputPanel.Visibility.Visible
                ImgBMP.Save(.FileName)
                End Using
            End If
        End With
        End Using
    End Sub

    Private Sub InputButton1_Click(sender As Object, e As EventArgs) Handles InputButton1.Click
        PrintInfo()
    End Sub

    Private Sub InputButton2_Click(sender As Object, e As EventArgs) Handles InputButton2.Click
        Close()
    End Sub

    ''' <summary>
    ''' Each click opens a further AppDeepInfo window, and earlier windows stay open because only
    ''' the reference is replaced.
    ''' </summary>
    Private Sub inpbutPackageList_Click(sender As Object, e As EventArgs) Handles inpbutPackageList.Click
        DeepInfo = New AppDeepInfo
        DeepInfo.ShowAssemblies()
        DeepInfo.Show()
    End Sub

    Private Sub inpbutBiblios_Click(sender As Object, e As EventArgs) Handles inpbutBiblios.Click
        DeepInfo = New AppDeepInfo
        DeepInfo.ShowPackages()
        DeepInfo.Show()
    End Sub
End Class
