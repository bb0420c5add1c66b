' Provides a runtime documentation helper for forms and a registry that turns XML image
' definitions into ribbon and input-panel icons. ccSmartDocumenter shows a command-link task
' dialog as soon as it is constructed. Its click handler dispatches by button name to several
' actions: clipboard exports, VB source that re-applies tooltips or help-file mappings, a Word
' description, or resizing and theming the form. The generated source covers the ribbon tabs,
' groups and items first, then the form's declared properties of selected control types, and a
' name list keeps any control from being emitted twice. ccImageManager stores each distinct XML
' text once under a new GUID, with forward and reverse lookups, and renders bitmaps from the
' cached definition at the configured sizes and colour theme.
Imports Elribex.Foundation.Controls.Bitmaps
Imports Elribex.Foundation.Basics.Drawing

Public Class ccSmartDocumenter
    ''' <summary>
    ''' Source of all tooltip data; every command link is enabled only when it is set, and
    ''' SetHelpOnProperty and GeHelpOnProperty require it.
    ''' </summary>
    Private TooltipManager As ccTooltipManager = Nothing
    ''' <summary>
    ''' Reused for each command link while the dialog is built, so afterwards it refers to the last
    ''' one added.
    ''' </summary>
    Private WithEvents Button As C1.Win.C1Win7Pack.C1CustomButton = Nothing
    Private WithEvents Taskdialog As ccMSGBox = Nothing
    ''' <summary>
    ''' Form being documented; it stays Nothing when the ToolTipManager constructor is used.
    ''' </summary>
    Private TheForm As System.Windows.Forms.Form = Nothing
    Private WORD As ccSmartDocumenterWordBase = Nothing
    ''' <summary>
    ''' Non-Nothing only when TheForm is a ccBaseRibbonForm; it is handed to
    ''' ccSmartDocumenterToWord.
    ''' </summary>
    Private RF As ccBaseRibbonForm = Nothing
    ''' <summary>
    ''' Width of every banner comment in generated code: the header text followed by Com, cut to
    ''' this many characters.
    ''' </summary>
    Private RLength As Integer = 60
    ''' <summary>
    ''' Sixty dashes, as many as RLength, so even the bare "'" + Com banner (61 characters) is cut
    ''' to 60, leaving "'" and 59 dashes.
    ''' </summary>
    Private Com As String = "------------------------------------------------------------"
    ''' <summary>
    ''' Shows the dialog immediately and without a form, so the window name in the main instruction
    ''' is empty.
    ''' </summary>
    Sub New(Optional ToolTipManager As ccTooltipManager = Nothing)
        TooltipManager = ToolTipManager
        GetTarget()
    End Sub

    ''' <summary>
    ''' The manager is taken from the form only when it is a ccBaseRibbonForm; for other forms it
    ''' stays Nothing and the command links are disabled.
    ''' </summary>
    Sub New(RibbonForm As System.Windows.Forms.Form)
        TheForm = RibbonForm
        RF = TryCast(TheForm, ccBaseRibbonForm)
        If RF IsNot Nothing Then
            TooltipManager = RF.TooltipManager
        End If
        ' GetTarget must run after the fields are set, because it reads TheForm and TooltipManager
        ' to build the title and enable the buttons.
        GetTarget()
    End Sub

#Region "General Documenter"
    ''' <summary>
    ''' Dispatches on the Name given to each custom button in GetTarget; results other than a custom
    ''' button click, such as cancelling, do nothing.
    ''' </summary>
    Private Sub Taskdialog_ButtonClick(sender As Object, e As C1.Win.C1Win7Pack.TaskDialogButtonClickEventArgs) Handles Taskdialog.ButtonClick
        If e.DialogResult = C1.Win.C1Win7Pack.TaskDialogResult.CustomButtonClicked Then
            Dim ButtonName As String = e.CustomButton.Name
            Select Case ButtonName
                Case "Pyramide"
                    Exit Sub
                Case "ToolTipManagerClipboard"
                    TooltipManager.CopyToolTipsToClipboard("Smart-Documenter", "")
                Case "ToolTipScriptingAll"
                    Script_Sub_SetToolTipsToClipboard(TheForm, False)
                Case "SpellCheck"
                    ExportTextStore()
                Case "RibbonHelpToWord"
                    Dim TH As String = TheForm.Text
                    ' The work is left to the ccSmartDocumenterToWord constructor; the instance is
                    ' not kept.
                    Dim D As New ccSmartDocumenterToWord(RF, True, True)
                Case "FormatForTutorial"
                    ' A fixed 1280 x 800 size and the VS2013Blue theme give tutorial recordings
                    ' and screenshots a uniform look, as the button note describes.
                    TheForm.Size = New Size(1280, 800)
                    Dim V As C1.Win.C1Themes.C1Theme
                    V = C1.Win.C1Themes.C1ThemeController.GetThemeByName("VS2013Blue")
                    C1.Win.C1Themes.C1ThemeController.ApplyThemeToControlTree(TheForm, V)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Radio index 1 switches control names in tooltips on, any other index switches them off;
    ''' without a manager nothing changes.
    ''' </summary>
    Private Sub Taskdialog_RadioButtonClick(sender As Object, e As EventArgs) Handles Taskdialog.RadioButtonClick
        If TooltipManager IsNot Nothing Then
            If Taskdialog.SelectedRadioIndex = 1 Then
                TooltipManager.IncludeControlNameInTipps = True
            Else
                TooltipManager.IncludeControlNameInTipps = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the task dialog with one command link per action and shows it. Any exception from
    ''' Show is swallowed, and the return value is always DialogResult.None.
    ''' </summary>
    Private Function GetTarget() As System.Windows.Forms.DialogResult
        Taskdialog = New ccMSGBox
        Dim Message As String = ""
        With Taskdialog
            .WindowTitle = "Elribex - Smart Documenter"
            .MainInstruction = "Aufgaben" & vbCrLf & vbCrLf & "Fenster: '" & If(TheForm IsNot Nothing, TheForm.Text, "") & "'"
            Message = "Die Dokumentationen, die der Documenter erzeugt, dienen insbesondere bei der Erstellung von Hilfe-Dateien zu dem aufrufenden Fenster/Dialog." & vbCrLf & vbCrLf
            Message += "Die Dokumentationen werden entweder in der Zwischenablage abgelegt oder als Datei auf den Desktop des Benutzers gespeichert." & vbCrLf & vbCrLf
            Message += "Dieses Fenster öffnet beim Drücken von {F10} bei allen Programmfenstern, die den Elribex-Smart-Documenter benutzen. Durch Drücken von {ALT}{F11} wird in der Titelleiste des Fensters der interne Name des Elements unter dem Mauszeiger angezeigt. Diese Anzeige kann zur Erstellung der Programmhilfe oder bei Rückmeldungen durch den Benutzer verwendet werden."
            .ExpandedInformation = Message
            .Content = "Der Elribex-Smart-Documenter bietet die Möglichkeit, während der Laufzeit Informationen über das Fenster/den Dialog, von dem aufgerufen wurde, zu ermitteln. Er liefert detaillierte Einsicht in die Hilfe. Der Smart-Documenter ist ein Werkzeug für Programmierer und Power-User."
            .SizeToContent = True
            .MainCustomIcon = BitmapDefinition.DefinitionToICO(Elribex.Resources.External.SYVORAIcons.wet_mon_Windprofil, 64, 0, 0)
            ' Each button's Name must equal a Case in Taskdialog_ButtonClick for its click to have
            ' an effect.
            Button = New C1.Win.C1Win7Pack.C1CustomButton
            With Button
                .Text = "Tooltips des Managers in die Zwischenablage exportieren"
                .Name = "ToolTipManagerClipboard"
                .Enabled = (TooltipManager IsNot Nothing)
                .Note = "Der Tooltip Manager verwaltet, falls er im aufrufenden Fenster/Dialog verwendet wird, die Tooltips in einer erweiterten Form. "
                .ShowElevationIcon = False
            End With
            .CustomButtons.Add(Button)
            Button = New C1.Win.C1Win7Pack.C1CustomButton
            With Button
                .Text = "Rechtschreibeprüfung"
                .Name = "SpellCheck"
                .Enabled = (TooltipManager IsNot Nothing)
                .Note = "Es wird die Liste der Tooltips so in der Zwischenablage abgelegt, dass sie WORD eingefügt werden kann und dort eine Rechtschreibprüfung durchgeführt werden kann."
                .ShowElevationIcon = False
            End With
            .CustomButtons.Add(Button)
            Button = New C1.Win.C1Win7Pack.C1CustomButton
            With Button
                .Text = "Scripting für SetTooltips-Routinen im Programm"
                .Name = "ToolTipScriptingAll"
                .Enabled = (TooltipManager IsNot Nothing)
                .Note = "In einem Programm werden die Tooltips über einen Manager verwaltet. Der Befehl erzeugt Programmcode, um alle Tooltips zu aktualisieren."
                .ShowElevationIcon = False
            End With
            .CustomButtons.Add(Button)
            Button = New C1.Win.C1Win7Pack.C1CustomButton
            With Button
                .Text = "Alle Tooltips mit dem Name des Controls ergänzen"
                .Name = "ToolTipAddControlName"
                .Enabled = (TooltipManager IsNot Nothing)
                .Note = "In einem Programm werden die Tooltips über einen Manager verwaltet. Der Befehl erzeugt Programmcode, um alle Tooltips zu aktualisieren."
                .ShowElevationIcon = False
            End With
            .CustomButtons.Add(Button)
            Button = New C1.Win.C1Win7Pack.C1CustomButton
            With Button
                .Text = "WORD-Beschreibung einer Ribbon-Form"
                .Name = "RibbonHelpToWord"
                .Enabled = (TooltipManager IsNot Nothing)
                ' When no manager exists, the note explains that the dialog is not prepared, which
                ' tells the user why the link is disabled.
                If .Enabled Then
                    .Note = "Der Befehl erzeugt eine WORD-Datei zur Beschreibung des Ribbon der aufrufenden Ribbon-Form."
                Else
                    .Note = "Dieser Dialog ist nicht für den Smart-Documenter vorbereitet."
                End If
                .ShowElevationIcon = False
            End With
            .CustomButtons.Add(Button)

            Button = New C1.Win.C1Win7Pack.C1CustomButton
            With Button
                .Text = "Einstellungen des Fensters für Dokumentationen"
                .Name = "FormatForTutorial"
                .Enabled = (TooltipManager IsNot Nothing)
                .Note = "Der Befehl stellt die Form auf eine Größe und ein Design ein, das für die Aufnahme von Tutorials oder für Bildschirm-Abbildern in Dokumentationen benutzt werden sollte."
                .ShowElevationIcon = False
            End With
            .CustomButtons.Add(Button)

            .AllowCancel = True
            .EnableCheckBox = True
            .StartPosition = 1
            .UseCommandLinks = True
            Try
                .Show()
            Catch ex As Exception
            End Try

        End With
        Return DialogResult.None
    End Function

    ''' <summary>
    ''' Joins every text of the manager's TextStore, one per line in key enumeration order, and puts
    ''' the result on the clipboard. The clipboard is cleared even when the store is empty, so it is
    ''' then left empty.
    ''' </summary>
    Private Sub ExportTextStore()
        If TooltipManager IsNot Nothing Then
            Dim s As String = ""
            For Each Item As Guid In TooltipManager.TextStore.Keys
                s += TooltipManager.TextStore(Item) + vbCrLf
            Next
            Clipboard.Clear()
            If String.IsNullOrEmpty(s) = False Then
                Clipboard.SetText(s)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Generates VB source for one Sub, copies it to the clipboard and returns it. The Sub body
    ''' re-applies tooltips through SetToolTip calls or, with DoHelpFiles, registers help files
    ''' through MyRTFFiles.Add calls. OnlyEmptyTips limits tooltip lines to controls without a tip,
    ''' and MyRTFFiles supplies the file name for each control name.
    ''' </summary>
    Public Function Script_Sub_SetToolTipsToClipboard(Form As System.Windows.Forms.Form, Optional OnlyEmptyTips As Boolean = False, Optional DoHelpFiles As Boolean = False, Optional MyRTFFiles As Dictionary(Of String, String) = Nothing) As String
        Dim TooltipFromControl = ""
        Dim TooltipFromManager = ""
        Dim S = ""
        Dim RF As ccBaseRibbonForm = TryCast(Form, ccBaseRibbonForm)
        Dim ControlList As New List(Of String)
        Dim OtherList As New List(Of String)
        ' Substrings matched against property type names; "C1.Win" also catches every other type
        ' in that namespace, so the earlier entries mainly decide the order of OtherList.
        Dim ItemList = {"C1FlexGrid", "C1Chart", "C1.Win.C1InputPanel", "C1.Win"}
        ' ReflectedType is the type the properties were read from, so these are the properties
        ' declared on the form's concrete class itself, not inherited ones.
        Dim Ptotypes = System.Reflection.IntrospectionExtensions.GetTypeInfo(Form.GetType().GetProperties.First.ReflectedType).DeclaredProperties
        Dim IncludeControlName As Boolean = False

        ' Example: a property of type C1.Win.C1FlexGrid.C1FlexGrid matches both "C1FlexGrid" and
        ' "C1.Win" but is added once, in the first pass, so grids come before charts and input
        ' panels in the output.
        For I As Integer = 0 To ItemList.Length - 1
            For Each Prop In Ptotypes
                If InStr(Prop.PropertyType.ToString, ItemList(I)) > 0 Then
                    If OtherList.Contains(Prop.Name) = False Then OtherList.Add(Prop.Name)
                End If
            Next
        Next

        ' Control names are switched off while tips are read so that the generated text does not
        ' contain them; the previous setting is restored after the code is built.
        If TooltipManager IsNot Nothing Then
            IncludeControlName = TooltipManager.IncludeControlNameInTipps
            TooltipManager.IncludeControlNameInTipps = False
        End If

        If DoHelpFiles = True Then
            S = "Private Sub SetRTFHelpFiles()" + vbCrLf
        Else
            S = "Private Sub SetToolTippsFromSmartDocumenter()" + vbCrLf
        End If

        ' Ribbon elements are written first, in tab, group and item order, each tab and group
        ' under a banner; their names go into ControlList so that the property pass does not
        ' repeat them.
        If RF IsNot Nothing Then
            Dim R = RF.Ribbon
            If R IsNot Nothing Then

                S = S + vbCrLf + Left(" '---Ribbon" + Com, RLength) + vbCrLf
                For Each item As C1.Win.Ribbon.RibbonTab In R.Tabs
                    If ControlList.Contains(item.Name) = False Then
                        If TooltipManager IsNot Nothing Then
                            TooltipFromManager = TooltipManager.GetToolTip(item, TooltipSource.TooltipManager)
                            TooltipFromControl = TooltipManager.GetToolTip(item, TooltipSource.Control)
                        End If
                        ' Example: the tab text "Start" gives "'---RibbonTab: Start" (20
                        ' characters) followed by 40 dashes, a 60-character banner.
                        S = S + vbCrLf + Left("'---RibbonTab: " + item.Text + Com, RLength) + vbCrLf
                        S = S + FormatControlForScripting(item.Name, TooltipFromControl, TooltipFromManager, OnlyEmptyTips, DoHelpFiles, MyRTFFiles)
                        ControlList.Add(item.Name)
                        For Each G As C1.Win.Ribbon.RibbonGroup In item.Groups
                            If ControlList.Contains(G.Name) = False Then
                                If TooltipManager IsNot Nothing Then
                                    TooltipFromManager = TooltipManager.GetToolTip(G, TooltipSource.TooltipManager, False)
                                    TooltipFromControl = TooltipManager.GetToolTip(G, TooltipSource.Control, False)
                                End If
                                S = S + vbCrLf + Left("'------RibbonGroup: " + G.Text + Com, RLength) + vbCrLf
                                S = S + FormatControlForScripting(G.Name, TooltipFromControl, TooltipFromManager, OnlyEmptyTips, DoHelpFiles, MyRTFFiles)
                                ControlList.Add(G.Name)
                                For Each Y As C1.Win.Ribbon.RibbonItem In G.Items
                                    If ControlList.Contains(Y.Name) = False Then
                                        ' Separators produce no line, but their names are still
                                        ' recorded, so a later property with the same name is
                                        ' skipped too.
                                        If (TypeOf Y Is C1.Win.Ribbon.RibbonSeparator) = False Then
                                            If TooltipManager IsNot Nothing Then
                                                TooltipFromManager = TooltipManager.GetToolTip(Y, TooltipSource.TooltipManager)
                                                TooltipFromControl = TooltipManager.GetToolTip(Y, TooltipSource.Control)
                                            End If
                                            S = S + FormatControlForScripting(Y.Name, TooltipFromControl, TooltipFromManager, OnlyEmptyTips, DoHelpFiles, MyRTFFiles)
                                        End If
                                        ControlList.Add(Y.Name)
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
                S = S + vbCrLf + Left("'" + Com, RLength) + vbCrLf + vbCrLf
            End If
        End If

        ' Remaining matched properties are looked up in the manager by name and are emitted
        ' without banners.
        For Each ControlName As String In OtherList
            If ControlList.Contains(ControlName) = False Then
                If TooltipManager IsNot Nothing Then
                    TooltipFromManager = TooltipManager.GetToolTip(ControlName, TooltipSource.TooltipManager)
                    TooltipFromControl = TooltipManager.GetToolTip(ControlName, TooltipSource.Control)
                End If
                S = S + FormatControlForScripting(ControlName, TooltipFromControl, TooltipFromManager, OnlyEmptyTips, DoHelpFiles, MyRTFFiles)
                ControlList.Add(ControlName)
            End If
        Next

        S = S + vbCrLf + "End Sub" + vbCrLf + vbCrLf


        If TooltipManager IsNot Nothing Then
            TooltipManager.IncludeControlNameInTipps = IncludeControlName
        End If

        ' S always holds at least the Sub header and End Sub here, so the clipboard receives text
        ' on every call.
        Clipboard.Clear()
        If String.IsNullOrEmpty(S) = False Then
            Clipboard.SetText(S)
        End If
        Return S
    End Function

    ''' <summary>
    ''' Recursive variant over a control collection. An input panel contributes one line per input
    ''' component instead of one for itself, and other controls contribute their own name. Children
    ''' are visited after their parent whatever branch was taken. Help-file lines are never produced
    ''' on this path.
    ''' </summary>
    Private Function Script_Sub_SetToolTipsToClipboard(Controls As System.Windows.Forms.Control.ControlCollection, Optional OnlyEmptyTips As Boolean = False, Optional RecursiveCall As Boolean = False) As String
        Dim TooltipFromControl = ""
        Dim TooltipFromManager = ""

        Dim S As String = ""
        For Each Control As System.Windows.Forms.Control In Controls
            ' Matching compares the full type name with each string exactly, including case.
            Select Case Control.GetType.ToString
                Case "C1.Win.ribbon.C1Ribbon"
                Case "C1.Win.C1InputPanel.C1InputPanel"
                    Dim Cont As C1.Win.C1InputPanel.C1InputPanel = Control
                    For Each Item As C1.Win.C1InputPanel.InputComponent In Cont.Items
                        If TooltipManager IsNot Nothing Then
                            TooltipFromManager = TooltipManager.GetToolTip(Item, TooltipSource.TooltipManager)
                            TooltipFromControl = TooltipManager.GetToolTip(Item, TooltipSource.Control)
                        End If
                        S += FormatControlForScripting(Item.Name, TooltipFromControl, TooltipFromManager, OnlyEmptyTips)
                    Next
                Case Else
                    If TooltipManager IsNot Nothing Then
                        TooltipFromManager = TooltipManager.GetToolTip(Control, TooltipSource.TooltipManager)
                        TooltipFromControl = TooltipManager.GetToolTip(Control, TooltipSource.Control)
                    End If
                    S += FormatControlForScripting(Control.Name, TooltipFromControl, TooltipFromManager, OnlyEmptyTips)
            End Select
            If Control.HasChildren Then
                S += Script_Sub_SetToolTipsToClipboard(Control.Controls, OnlyEmptyTips, True)
            End If
        Next
        Return S
    End Function

    ''' <summary>
    ''' Produces zero or one line for a control, and an empty Name yields an empty string. In
    ''' help-file mode the mapped file name is used, or "HelpOn" + Name when the key is missing, so
    ''' btnSave without an entry gives MyRTFFiles.Add("btnSave", "HelpOnbtnSave"). Names and file
    ''' names are inserted without escaping.
    ''' </summary>
    Private Function FormatControlForScripting(Name As String, TipFromControl As String, TipFromManager As String, Optional OnlyEmptyTips As Boolean = False, Optional DoHelpFiles As Boolean = False, Optional MyRTFFiles As Dictionary(Of String, String) = Nothing) As String
        Dim s As String = ""
        Dim TipText As String = ""

        If Name <> "" Then
            If DoHelpFiles Then
                If MyRTFFiles IsNot Nothing AndAlso MyRTFFiles.ContainsKey(Name) Then
                    TipText = MyRTFFiles(Name)
                Else
                    TipText = "HelpOn" + Name
                End If
                s += "MyRTFFiles.Add(" + Chr(34) + Name + Chr(34) + ", " + Chr(34) + TipText + Chr(34) + ")" + vbCrLf
            Else
                TipText = GetReasonableTooltip(TipFromControl, TipFromManager)
                ' With OnlyEmptyTips a line is written only when no tip exists, giving
                ' placeholders to fill in; without it every named control gets a line.
                If OnlyEmptyTips AndAlso TipText = "" Then
                    ' Name is emitted unquoted, so the generated call refers to a control variable
                    ' of that name.
                    s += "SetToolTip(" + Name + ", " + ToVBStringLiteral(TipText) + ")" + vbCrLf
                ElseIf Not OnlyEmptyTips Then
                    s += "SetToolTip(" + Name + ", " + ToVBStringLiteral(TipText) + ")" + vbCrLf
                End If
            End If
        End If
        Return s
    End Function

    ''' <summary>
    ''' Turns text into a VB expression: quotes are doubled first, then line breaks become
    ''' concatenated constants. CrLf is replaced before a lone Cr or Lf, so a pair becomes one
    ''' vbCrLf. Example: Save "all", a CrLf and now become "Save ""all""" + vbCrLf + "now".
    ''' </summary>
    Private Function ToVBStringLiteral(Text As String) As String
        Dim T As String = Text.Replace(Chr(34), Chr(34) & Chr(34))
        T = T.Replace(vbCrLf, Chr(34) & " + vbCrLf + " & Chr(34))
        T = T.Replace(vbCr, Chr(34) & " + vbCr + " & Chr(34))
        T = T.Replace(vbLf, Chr(34) & " + vbLf + " & Chr(34))
        Return Chr(34) & T & Chr(34)
    End Function

    ''' <summary>
    ''' The control's own tip wins whenever it is non-empty; otherwise the manager's tip is used. VB
    ''' string comparison treats Nothing like "", so a Nothing tip counts as empty, and the final
    ''' check keeps the result from being Nothing. Example: control "" and manager "Speichern" give
    ''' "Speichern".
    ''' </summary>
    Private Function GetReasonableTooltip(TipFromControl As String, TipFromManager As String) As String
        Dim Tooltip As String = ""
        If TipFromControl <> "" AndAlso TipFromManager <> "" Then
            Tooltip = TipFromControl
        Else
            If TipFromControl <> "" Then
                Tooltip = TipFromControl
            Else
                Tooltip = TipFromManager
            End If
        End If
        If Tooltip Is Nothing Then Return "" Else Return Tooltip
    End Function
    ''' <summary>
    ''' Forwards to the tooltip manager; without a manager from the constructor this throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub SetHelpOnProperty(PropertyName As String, Help As String)
        TooltipManager.SetHelpOnProperty(PropertyName, Help)
    End Sub

    Public Function GeHelpOnProperty(PropertyName As String) As String
        Return TooltipManager.GetHelpOnProperty(PropertyName)
    End Function

#End Region

End Class

''' <summary>
''' Registers images for one ribbon form: each element is mapped to the GUID of its image definition
''' instead of holding the XML itself.
''' </summary>
Public Class ccImageManager
    ' Liste der Controls mit Image (=> GUID)
    Private _ImagesControls As Dictionary(Of System.Windows.Forms.Control, Guid) = Nothing
    ' Liste der RibbonItems mit Image (=> GUID)
    Private _ImagesRibbonItems As Dictionary(Of C1.Win.Ribbon.RibbonItem, Guid) = Nothing
    ' Liste der InputComponents mit Image (=> GUID)
    Private _ImagesInputComponents As Dictionary(Of C1.Win.C1InputPanel.InputComponent, Guid) = Nothing
    ' Baseform (meistens die RibbonForm, zu der der Manager gehört)
    Private _BaseForm As ccBaseRibbonForm
    ' Liste der Definitionen (strukturierte Texte) der Images (=> GUID)
    Private _ImageXMLOfGUID As Dictionary(Of Guid, String) = Nothing
    ''' <summary>
    ''' Reverse index from XML text to GUID; both text-based SetImage overloads consult it, so
    ''' identical XML is parsed and stored only once.
    ''' </summary>
    Private _ImageGUIDOfXML As Dictionary(Of String, Guid) = Nothing
    ' Liste der BitmapDefinitionen (Ableitung aus den Texten)
    Private _ImageDefinitionOfGUID As Dictionary(Of Guid, Bitmaps.BitmapDefinition) = Nothing
    ''' <summary>
    ''' Reverse index keyed by the definition object, filled together with the other maps in
    ''' AddImage.
    ''' </summary>
    Private _ImageGUIDOfDefinition As Dictionary(Of Bitmaps.BitmapDefinition, Guid) = Nothing

    ' Größen der Icons
    Property SmallImageSize As Size = New Size(16, 16)
    ''' <summary>
    ''' Sizes used when rendering: small for ribbon small images and input buttons, large for ribbon
    ''' large images.
    ''' </summary>
    Property LargeImageSize As Size = New Size(32, 32)
    ' Farbthema
    Property ColorTheme As Foundation.Basics.Drawing.ColorTheme = Nothing

    ''' <summary>
    ''' The element maps are not created here; the SetImage overloads create them on first use.
    ''' </summary>
    Sub New(Form As ccBaseRibbonForm)
        _BaseForm = Form
        _ImageXMLOfGUID = New Dictionary(Of Guid, String)
        _ImageDefinitionOfGUID = New Dictionary(Of Guid, Bitmaps.BitmapDefinition)
        _ImageGUIDOfDefinition = New Dictionary(Of Bitmaps.BitmapDefinition, Guid)
        _ImageGUIDOfXML = New Dictionary(Of String, Guid)
    End Sub

    ' Gibt die Texte aus, in Textform, in denen alle Icons definiert sind
    ReadOnly Property TextStore() As Dictionary(Of Guid, String)
        Get
            ' Returns the field itself, so callers see later additions and can change the store.
            Return _ImageXMLOfGUID
        End Get
    End Property

    ' Fügt ein Bild hinzu (übergeben als Text = XML-Code). Gibt die GUID des neuen Tupels zurück
    Private Function AddImage(XML As String) As Guid
        ' A definition that FromXML cannot parse stores nothing and yields Guid.Empty, which the
        ' callers treat as failure.
        Dim B As Bitmaps.BitmapDefinition = Bitmaps.BitmapDefinition.FromXML(XML)
        If B IsNot Nothing Then
            Dim G As Guid = Guid.NewGuid
            ' All four maps are filled together, and the getters rely on this when they check only
            ' the XML map before reading the definition map. Dictionary.Add throws on a repeated
            ' XML key, so callers check _ImageGUIDOfXML first.
            _ImageXMLOfGUID.Add(G, XML)
            _ImageDefinitionOfGUID.Add(G, B)
            _ImageGUIDOfDefinition.Add(B, G)
            _ImageGUIDOfXML.Add(XML, G)
            Return G
        End If
        Return Guid.Empty
    End Function

    ' Gibt den XML-Code zu der angegebenen GUID zurück
    Private Function GetImageXML(G As Guid) As String
        If _ImageXMLOfGUID.ContainsKey(G) Then
            Return _ImageXMLOfGUID(G)
        End If
        Return ""
    End Function

    ' Liefert die Bitmap direkt zurück
    Private Function GetImageBMP(G As Guid, Width As Integer, Height As Integer) As Bitmap
        ' Unknown GUIDs, Guid.Empty included, give Nothing instead of throwing.
        If _ImageXMLOfGUID.ContainsKey(G) Then
            Return _ImageDefinitionOfGUID(G).ToBMP(Width, Height)
        End If
        Return Nothing
    End Function

    ' Liefert die zugehörige BitmapDefinition zurück
    Private Function GetImageDefinition(G As Guid) As BitmapDefinition
        If _ImageXMLOfGUID.ContainsKey(G) Then
            Return _ImageDefinitionOfGUID(G)
        End If
        Return Nothing
    End Function

    ' Baseform
    Property Baseform() As ccBaseRibbonForm
        Get
            Return _BaseForm
        End Get
        Set(value As ccBaseRibbonForm)
            _BaseForm = value
        End Set
    End Property

    Public Sub SetImage(RibbonItem As C1.Win.Ribbon.RibbonItem, XMLCode As String)
        ' RibbonItem ist eine Ribbon-Funktion, für die ein Bild festgelegt werden solll
        ' XMLCode ist eine Zeichenkette, in der die Definition des Bildes steht
        Dim Guid As Guid = Nothing
        ' Identical XML text reuses its GUID; only new text is parsed.
        If _ImageGUIDOfXML.ContainsKey(XMLCode) = False Then
            Guid = AddImage(XMLCode)
        Else
            Guid = _ImageGUIDOfXML(XMLCode)
        End If
        ' Reads as (Guid = Guid.Empty) = False, so the images are applied only when a valid
        ' definition exists.
        If Guid = Guid.Empty = False Then
            If _ImagesRibbonItems Is Nothing Then
                _ImagesRibbonItems = New Dictionary(Of C1.Win.Ribbon.RibbonItem, Guid)
            End If
            ' An image already registered for the item is replaced.
            _ImagesRibbonItems(RibbonItem) = Guid
            ' Both sizes are rendered from the cached definition with the current ColorTheme;
            ' later changes to the sizes or theme do not re-render items already set.
            RibbonTools.AssignSmallImageToRibbonItem(RibbonItem, Bitmaps.BitmapDefinition.DefinitionToBMP(_ImageDefinitionOfGUID(Guid), SmallImageSize, ColorTheme))
            RibbonTools.AssignLargeImageToRibbonItem(RibbonItem, Bitmaps.BitmapDefinition.DefinitionToBMP(_ImageDefinitionOfGUID(Guid), LargeImageSize, ColorTheme))
        End If
    End Sub

    ''' <summary>
    ''' Lets a new element share the image registration of an existing one. Nothing happens if the
    ''' existing element has none or the new one already has an entry. Only the mapping is copied;
    ''' no bitmap is assigned to the new element here.
    ''' </summary>
    Public Sub SetImage(NewElement As C1.Win.Ribbon.RibbonItem, ExistingElement As C1.Win.Ribbon.RibbonItem)
        If _ImagesRibbonItems IsNot Nothing AndAlso
                _ImagesRibbonItems.ContainsKey(ExistingElement) AndAlso
                _ImagesRibbonItems.ContainsKey(NewElement) = False Then
            _ImagesRibbonItems.Add(NewElement, _ImagesRibbonItems(ExistingElement))
        End If
    End Sub

    ''' <summary>
    ''' Only InputButton components receive an image; for any other component the XML is ignored
    ''' without being parsed.
    ''' </summary>
    Public Sub SetImage(InputComponent As C1.Win.C1InputPanel.InputComponent, XMLCode As String)
        If TypeOf InputComponent Is C1.Win.C1InputPanel.InputButton Then
            Dim B As C1.Win.C1InputPanel.InputButton = InputComponent
            Dim Guid As Guid = Nothing
            If _ImageGUIDOfXML.ContainsKey(XMLCode) = False Then
                Guid = AddImage(XMLCode)
            Else
                Guid = _ImageGUIDOfXML(XMLCode)
            End If
            If Guid = Guid.Empty = False Then
                If _ImagesInputComponents Is Nothing Then
                    _ImagesInputComponents = New Dictionary(Of C1.Win.C1InputPanel.InputComponent, Guid)
                End If
                ' An image already registered for the component is replaced.
                _ImagesInputComponents(InputComponent) = Guid
                ' Input buttons get only the small-size rendering.
                B.Image = Bitmaps.BitmapDefinition.DefinitionToBMP(_ImageDefinitionOfGUID(Guid), SmallImageSize, ColorTheme)
            End If
        End If
    End Sub
End Class
