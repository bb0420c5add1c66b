' Builds a Word document that describes a ribbon form: a screenshot of the form, each ribbon tab
' with its groups and items, and then the form's control tree. All the work runs inside the
' constructor. PrepareWORD must run first because it creates the Word object that every other
' method writes into; DocC1Ribbon runs next, then the recursive control walk, and the file is
' saved and opened last. Descriptions come from the ccTooltipManager through GetReasonableTooltip,
' and the field p is a working paragraph that most methods overwrite.
Imports C1.C1Pdf
Imports C1.C1Word
Imports C1.C1Word.Objects
Imports C1.Win.Ribbon
Imports C1.Win.C1InputPanel
Imports C1.Win.C1List
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1Chart
Imports C1.Win.FlexChart.Axis
Imports C1.Win.C1SplitContainer
Imports System.IO.Path
Imports Elribex.Foundation.Controls.COne.RibbonTools

Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Drawing.CvImages
Imports Elribex.Foundation.Acoustics
Imports Elribex.Foundation.Controls.Constants
Imports Elribex.Foundation.Controls.ccRibbonTools
Imports System.Runtime.InteropServices
Imports C1.Win.C1Word

Public Class ccSmartDocumenterToWord
#Region "Storage"

	Private TheForm As ccBaseRibbonForm = Nothing


	Private Word As ccSmartDocumenterWordBase = Nothing

	''' <summary>
	''' Definiert den ToolTipmanager.
	''' </summary>
	Private Tooltipmanager As ccTooltipManager = Nothing



	''' <summary>
	''' When true, internal control and item names are added in the comment font, and empty
	''' descriptions are replaced by the placeholder "Tooltip fehlt".
	''' </summary>
	Private IncludeInsights As Boolean = False
	''' <summary>
	''' When true, split panels also get a screenshot; otherwise they get only a heading and a
	''' description.
	''' </summary>
	Private IncludeContainerImages As Boolean = False
	Private ControlImageSize As Integer = 250

	''' <summary>
	''' Shared working paragraph, reassigned by almost every method. Functions that return it hand
	''' out the current instance, and the next assignment replaces it with a new one rather than
	''' changing the returned one.
	''' </summary>
	Private p As RtfParagraph = Nothing
	''' <summary>
	''' Scale factor for input component images: a 200 x 40 crop becomes 150 x 30.
	''' </summary>
	Private CntImageScaler As Single = 0.75

#End Region

	''' <summary>
	''' Output order is fixed here: header set-up, ribbon section, control section, closing line,
	''' save, then opening in Word.
	''' </summary>
	Public Sub New(TheRibbonForm As ccBaseRibbonForm,
								Optional IncludeInsights As Boolean = False,
								Optional IncludeContainerImages As Boolean = False)
		Me.TheForm = TheRibbonForm
		Me.Tooltipmanager = TheForm.TooltipManager
		Me.IncludeInsights = IncludeInsights
		Me.IncludeContainerImages = IncludeContainerImages
		' Must run before anything that touches Word, since that object is created in PrepareWORD.
		PrepareWORD()

		If TheForm IsNot Nothing Then
			If TheForm.Ribbon.Tabs.Count > 0 Then DocC1Ribbon()
		End If

		' Walks only TheForm.Controls, so the ribbon's items are documented solely through
		' DocC1Ribbon.
		DocumentControls(TheForm.Controls)

		' Abschließen

		Word.DOCX.AddParagraph("Das ist das Ende der Dokumentation")

		Word.Save()
		Word.ShowInWORD()
	End Sub

	''' <summary>
	''' Depth first: each control is documented before its children, in collection order, so the
	''' document follows the nesting of the form.
	''' </summary>
	Private Sub DocumentControls(Controls As System.Windows.Forms.Control.ControlCollection)
		Dim p As RtfParagraph = Nothing
		Dim Tekst As String = ""
		For Each Control As Control In Controls
			DocumentControl(Control)
			' Children are visited even when DocumentControl writes nothing for the parent, so
			' controls inside plain panels are still reached.
			If Control.HasChildren Then
				DocumentControls(Control.Controls)
			End If
		Next
	End Sub
	Private Sub DocumentControl(Control As System.Windows.Forms.Control)
		Dim p As RtfParagraph = Nothing
		Dim Tekst As String = ""
		' Select Case True takes the first TypeOf that matches; control types not listed add
		' nothing themselves.
		Select Case True
			Case TypeOf Control Is TextBox
				DocC1MiscControl(CType(Control, TextBox))
			Case TypeOf Control Is C1InputPanel
				DocC1InputPanel(CType(Control, C1.Win.C1InputPanel.C1InputPanel))
			Case TypeOf Control Is C1SplitContainer
				DocC1SplitContainer(CType(Control, C1.Win.C1SplitContainer.C1SplitContainer))
			Case TypeOf Control Is C1SplitterPanel
				DocC1SplitPanel(CType(Control, C1.Win.C1SplitContainer.C1SplitterPanel))
			Case TypeOf Control Is C1Chart
				DocC1Chart(CType(Control, C1.Win.C1Chart.C1Chart))
			Case TypeOf Control Is C1FlexGrid
				DocC1FlexGrid(CType(Control, C1.Win.C1FlexGrid.C1FlexGrid))
		End Select


	End Sub
	''' <summary>
	''' Dokumentiert beliebige Control und gibt nur Text
	''' </summary>
	''' <param name="Item">das zu dokumentierende Control</param>
	Private Sub DocC1MiscControl(Item As System.Windows.Forms.Control)
		Dim t As RtfTable = Word.Get1Row3ColTable()

		' Standard row layout used throughout: 3 cm label, 5 cm picture, and the rest of the body
		' width for the text. With a 16 cm body, the third column is 8 cm.
		t(0, 0).Width = Word.CMToWordUnits * 3
		t(0, 1).Width = Word.CMToWordUnits * 5
		t(0, 2).Width = Word.BodyWidth - t(0, 0).Width - t(0, 1).Width


		p = New RtfParagraph
		Dim Tekst As String = TypeName(Item)
		Dim s As New RtfString(Tekst)

		s.Font = Word.rtfBodyFont
		p.Add(s)
		AddControlName(p, Item)
		t(0, 0).Content.Add(p)
		Word.DOCX.Add(t)

	End Sub

	''' <summary>
	''' Writes a row with the label "Tabelle", a screenshot and the grid's tooltip, followed by the
	''' per-column tooltips.
	''' </summary>
	Private Sub DocC1FlexGrid(Item As C1FlexGrid)
		Dim t As RtfTable = Word.Get1Row3ColTable()
		p = New RtfParagraph


		Dim s As New RtfString("Tabelle")
		p.Add(s)
		AddControlName(p, Item)

		t(0, 0).Width = Word.CMToWordUnits * 3
		t(0, 1).Width = Word.CMToWordUnits * 5
		t(0, 2).Width = Word.BodyWidth - t(0, 0).Width - t(0, 1).Width

		Dim Bmp As Image = ImageOfControl(Item)
		If Bmp IsNot Nothing Then
			Dim Pic As New RtfPicture(Bmp)
			' Only the width is set to the 5 cm picture column; the height is left as the picture
			' was created.
			Pic.ProportionalScale = False
			Pic.Width = t(0, 1).Width
			t(0, 1).Content.Add(Pic)
		End If

		t(0, 0).Content.Add(p)

		p = New RtfParagraph

		Dim r As New RtfString(ToolTipOfControl(Item))
		p.Add(r)

		' Column texts are numbered from zero, so the first column is listed as "Spalte 0".
		' Without a tooltip manager no column lines are written.
		Dim ColText As String() = If(Tooltipmanager IsNot Nothing, Tooltipmanager.GetToolTipOfFlexGrid(Item), Nothing)
		If ColText IsNot Nothing Then
			For i1 As Integer = 0 To ColText.Count - 1
				r = New RtfString("Spalte " & i1.ToString & ": " & ColText(i1))
				p.Add(r)
			Next
		End If
		t(0, 2).Content.Add(p)
		Word.DOCX.Add(t)
	End Sub
	''' <summary>
	''' Same row layout as the grid, labelled "Diagramm", with the chart's tooltip as the only
	''' description.
	''' </summary>
	Private Sub DocC1Chart(Item As C1Chart)
		Dim t As RtfTable = Word.Get1Row3ColTable()

		t(0, 0).Width = Word.CMToWordUnits * 3
		t(0, 1).Width = Word.CMToWordUnits * 5
		t(0, 2).Width = Word.BodyWidth - t(0, 0).Width - t(0, 1).Width


		p = New RtfParagraph

		Dim s As New RtfString("Diagramm")
		p.Add(s)
		AddControlName(p, Item)

		Dim Bmp As Image = ImageOfControl(Item)
		If Bmp IsNot Nothing Then
			Dim Pic As New RtfPicture(Bmp)
			Pic.ProportionalScale = False
			Pic.Width = t(0, 1).Width
			t(0, 1).Content.Add(Pic)
		End If

		t(0, 0).Content.Add(p)
		t(0, 2).Content.Add(New RtfString(ToolTipOfControl(Item)))
		Word.DOCX.Add(t)
	End Sub
	''' <summary>
	''' dokumentiert die Dialogbereiche
	''' </summary>
	''' <param name="Item">das zu dokumentierende Dialog-Control</param>
	Private Sub DocC1SplitPanel(Item As C1SplitterPanel)
		' A level 3 heading with the panel text precedes a two-column row that holds the optional
		' picture and the description.
		p = Word.GetHeader3Paragraph
		p.Content.Add(New RtfString("Dialog-Bereich: " & Item.Text))
		AddControlName(p, Item)
		Word.DOCX.Add(p)
		Dim t As RtfTable = Word.Get1Row2ColTable
		Dim Bmp As Image = ImageOfControl(Item)
		If Bmp IsNot Nothing Then
			Dim Pic As RtfPicture = New RtfPicture(Bmp)
			' Fits the picture to 99 % of the first column. With a 4000-wide picture and an
			' 8000-wide column, Scaler is 1.98, and both sides are multiplied by it so the aspect
			' ratio is kept.
			Dim Scaler As Single = 0.99 * t(0, 0).Width / Pic.Width
			Pic.ProportionalScale = False
			Pic.Width = Scaler * Pic.Width
			Pic.Height = Scaler * Pic.Height
			' The picture is rendered and scaled in every case, but it is placed in the cell only
			' when IncludeContainerImages is set.
			If IncludeContainerImages Then
				t(0, 0).Content.Add(Pic)
			End If
		End If
		t(0, 1).Content.Add(New RtfString(ToolTipOfControl(Item)))
		Word.DOCX.Add(t)
	End Sub

	''' <summary>
	''' dokumentiert die Haupt-Bereiche, um einen Einstieg in das Ganze zu bekommen 
	''' </summary>
	''' <param name="Item">das zu dokumentierende Haupt-Control</param>
	Private Sub DocC1SplitContainer(Item As C1SplitContainer)

		' Each split container starts a new page with a level 2 heading, so the main areas open
		' the sections of the control part.
		Word.DOCX.Add(New RtfPageBreak)

		p = Word.GetHeader2Paragraph
		p.Content.Add(New RtfString("Dialog-Hauptbereich: " & Item.Text))
		AddControlName(p, Item)
		Word.DOCX.Add(p)

		p = Word.GetBodyParagraph

		p.Content.Add(New RtfString(ToolTipOfControl(Item)))

		Word.DOCX.Add(p)

	End Sub

	''' <summary>
	''' Ausgabe des Eingabe-Panels und seiner Eingabekomponenten
	''' </summary>
	Private Sub DocC1InputPanel(Panel As C1.Win.C1InputPanel.C1InputPanel)
		' One bordered row per input item: the shortened type name, a picture cropped from the
		' panel, and the item's description.
		For Each IC As InputComponent In Panel.Items
			Dim t As RtfTable = Word.Get1Row3ColTable
			t.BottomBorderWidth = 1
			t(0, 0).Content.Add(InputComponentName(IC))

			t(0, 0).Width = Word.CMToWordUnits * 3
			t(0, 1).Width = Word.CMToWordUnits * 5
			t(0, 2).Width = Word.BodyWidth - t(0, 0).Width - t(0, 1).Width


			Dim Pic As New RtfPicture(ImageOfInputComponent(IC))
			Dim Scaler As Single = CntImageScaler
			Pic.ProportionalScale = False
			Pic.Width = Scaler * Pic.Width
			Pic.Height = Scaler * Pic.Height
			t(0, 1).Content.Add(Pic)

			t(0, 2).Content.Add(New RtfString(ToolTipOfInputComponent(IC)))
			Word.DOCX.Add(t)

		Next
	End Sub

	''' <summary>
	''' Renders the whole owning panel, then copies just the item's Bounds rectangle onto a bitmap
	''' of the item's size at position 0,0. The panel bitmap is disposed here, and the caller owns
	''' the returned crop.
	''' </summary>
	Private Function ImageOfInputComponent(Item As InputComponent) As Bitmap
		Dim bmp2 As Bitmap = ImageOfControl(Item.InputPanel)
		Dim bmp As Bitmap = New Bitmap(Item.Bounds.Width, Item.Bounds.Height)
		Using g As Graphics = Graphics.FromImage(bmp)
			g.DrawImage(bmp2, 0, 0, Item.Bounds, GraphicsUnit.Pixel)
		End Using
		bmp2.Dispose()
		Return bmp
	End Function

	Private Sub PrepareWORD()
		Dim f As Form = TheForm

		' The file name is a timestamp in the pattern yy-MM-dd HH-mm-ss followed by the form's
		' full type name. Runs within the same second and for the same form therefore get the same
		' name.
		Dim Filnam As String = Format(Now, "yy-MM-dd HH-mm-ss") & " " & f.GetType.FullName & ".docx"

		Word = New ccSmartDocumenterWordBase
		' All paths hang off a ccSmartDocumenter folder on the user's desktop: the template sits
		' directly in it and the output goes into its Output subfolder.
		Word.Folder = Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop),
													"ccSmartDocumenter")
		Word.Template = Combine(Word.Folder, "Pyramide Template.docx")
		Word.Filename = Combine(Word.Folder, "Output", Filnam)
		Word.SetForRibbonFormOutput(Word.Template)

		' Header slot 0 gets the fixed two-line label; slot 1 gets the form's caption.
		With Word.pHeader(0).Content
			.Add(New RtfString("Elribex Consult"))
			.Add(New RtfLineBreak)
			.Add(New RtfString("Smart-Documenter"))
		End With
		With Word.pHeader(1).Content
			.Add(New RtfString(TheForm.Text))
		End With

		' A leading empty line before any body content.
		p = New RtfParagraph
		p.Content.Add(New RtfLineBreak)
		Word.DOCX.Add(p)

	End Sub

	''' <summary>
	''' über alle Ribbon-Tabs, über alle Groups, über alle Items
	''' </summary>
	Private Sub DocC1Ribbon()
		Dim ToolTipFromTooltipMenager As String = ""
		Dim ToolTipFromControl As String = ""
		Dim ToolTipAllgemein As String = ""

		' Produces the form heading, a whole-form screenshot, the general description, and then
		' one section per tab with a row per group and a row per item.
		With TheForm
			If TheForm IsNot Nothing Then
				Dim ribbon1 As C1Ribbon = TheForm.Ribbon
				Dim RibbonTab1 As RibbonTab = ribbon1.SelectedTab


				p = Word.GetHeader1Paragraph

				p.Content.Add(New RtfString(TheForm.Text))
				Word.DOCX.Add(p)

				Dim b As New Bitmap(TheForm.Width, TheForm.Height)
				' Renders the form as it currently appears, before any tab is switched below.
				TheForm.DrawToBitmap(b, Rectangle.FromLTRB(0, 0, TheForm.Width, TheForm.Height))

				Dim Pic1 As New RtfPicture(b)
				Word.DOCX.LeftIndent = 1
				Pic1.Alignment = RtfHorizontalAlignment.Center
				' Scaled to the full body width; every tab screenshot below reuses this width so
				' all ribbon images match.
				Pic1.Width = Word.BodyWidth

				Word.DOCX.Add(Pic1)

				p = Word.GetSubElementParagraph
				p.Content.Add(New RtfString("Startansicht des Dialogs"))

				Word.DOCX.Add(p)

				p = Word.GetHeader2Paragraph
				p.Content.Add(New RtfString("Beschreibung"))
				Word.DOCX.Add(p)

				Dim Tekst As String = ""
				' Falls back to a German placeholder text asking for a description when the
				' manager has no form-level tooltip.
				If Tooltipmanager IsNot Nothing AndAlso Tooltipmanager.ToolTip <> "" Then
					Tekst = Tooltipmanager.ToolTip
				Else
					Tekst =
"Bitte die allgemeine Beschreibung des Dialogs einfügen. Im Programm kann dieser Text im TooltipManager.Tooltip eingegeben werden."
				End If

				p = Word.GetBodyParagraph
				p.Content.Add(New RtfString(Tekst))

				Word.DOCX.Add(p)

				Word.DOCX.Add(New RtfPageBreak)

				p = Word.GetHeader2Paragraph
				p.Content.Add(New RtfString("Registerkarten"))
				Word.DOCX.Add(p)

				For Each aRibbonTab As RibbonTab In ribbon1.Tabs
					' The tab is selected so that ScreenshotTab captures this tab's content. After
					' the loop the last tab stays selected.
					ribbon1.SelectedTab = aRibbonTab

					p = Word.GetHeader3Paragraph
					p.Content.Add(New RtfString("Registerkarte: " & aRibbonTab.Text))
					Word.DOCX.Add(p)

					If Tooltipmanager IsNot Nothing Then
						ToolTipFromTooltipMenager = Tooltipmanager.GetToolTip(aRibbonTab, TooltipSource.TooltipManager)
						ToolTipFromControl = Tooltipmanager.GetToolTip(aRibbonTab, TooltipSource.Control)
					End If
					ToolTipAllgemein = GetReasonableTooltip(ToolTipFromControl, ToolTipFromTooltipMenager)

					Dim Pic As New RtfPicture(ScreenshotTab(aRibbonTab))
					Pic.Width = Pic1.Width
					Word.DOCX.Add(Pic)

					p = Word.GetSubElementParagraph
					p.Content.Add(New RtfString("Ansicht der Registerkarte " & aRibbonTab.Text))

					Word.DOCX.Add(p)

					For Each aRibbonGroup As RibbonGroup In aRibbonTab.Groups

						' Beschreibung, das erste aRibbonGroup-Objekt
						Dim r As New RtfString(TooltipOfRibbonItem(aRibbonGroup))
						' Groups pass no item, so the group's own Name is shown as the internal
						' name when insights are on.
						Dim GroupParagraph As RtfParagraph = RibbonItemName(Item:=Nothing, Text:=aRibbonGroup.Text, SpecialItemName:=aRibbonGroup.Name)
						' Im Beschreibungsteil finden die Beschreibungen der aRibbonGroup got Platz.
						' Dann bekommen die einzelnen Aktionen im rechten Teil einen größeren Bereich.

						Dim t As RtfTable = Word.Get1Row3ColTable
						Dim RibbonItemImage As System.Drawing.Image
						If aRibbonGroup.Image IsNot Nothing Then
							Dim g As System.Drawing.Image = aRibbonGroup.Image
							Dim rii As New RtfPicture(g)
							' Group icons are forced to 8 x 8 whatever the source size.
							rii.Width = 2 * 4
							rii.Height = 2 * 4

							t(0, 0).Content.Add(rii)
						End If
						t(0, 1).Content.Add(GroupParagraph)
						t(0, 2).Content.Add(r)
						' The group row uses a 0.5 cm icon column, one third of the remaining
						' width for the name, and two thirds plus 0.5 cm for the description.
						t(0, 0).Width = Word.CMToWordUnits * 0.5
						t(0, 1).Width = (Word.BodyWidth - t(0, 0).Width) / 3
						t(0, 2).Width = (Word.BodyWidth - t(0, 0).Width) / 3 * 2 + Word.CMToWordUnits * 0.5
						Word.DOCX.Add(t)

						RibbonItemImage = Nothing

						For Each ribbonitem As RibbonItem In aRibbonGroup.Items

							Dim i1 As Integer = aRibbonGroup.Items.IndexOf(ribbonitem)

							Dim RibbonItemIcon As System.Drawing.Image = Word.ElribexLogo
							Dim pic4 As RtfPicture = Nothing
							Dim ItemTable As RtfTable = Word.Get1Row3ColTable
							ItemTable(0, 0).Width = Word.CMToWordUnits * 1
							' Item columns are derived from the group table t's first column, so
							' changing t's widths also shifts the item rows.
							ItemTable(0, 1).Width = (Word.BodyWidth - t(0, 0).Width) / 3 - Word.CMToWordUnits * 0.5
							ItemTable(0, 2).Width = (Word.BodyWidth - t(0, 0).Width) / 3 * 2 + Word.CMToWordUnits * 0.5

							ItemTable(0, 1).Alignment = ContentAlignment.TopCenter
							ItemTable(0, 2).Alignment = ContentAlignment.TopLeft
							p = New RtfParagraph

							' The large image is preferred and drawn at 14 x 14; otherwise the
							' small image is drawn at 8 x 8; items with neither get their type
							' name as an underlined label.
							RibbonItemImage = GetLargeImageFromRibbonItem(ribbonitem)
							If RibbonItemImage IsNot Nothing Then
								Dim myImg2 As Image = RibbonItemImage
								Dim imgStream As New System.IO.MemoryStream()
								' RtfPicture receives a new Image decoded from PNG bytes rather
								' than the ribbon's own image object.
								myImg2.Save(imgStream, System.Drawing.Imaging.ImageFormat.Png)

								' Create a new image from the stream while the stream is still open.
								Dim newImg As Image = Image.FromStream(imgStream, True)
								pic4 = New RtfPicture(newImg)
								pic4.Height = 14
								pic4.Width = 14
								p.Add(pic4)
							Else
								RibbonItemImage = GetSmallImageFromRibbonItem(ribbonitem)
								If RibbonItemImage IsNot Nothing Then
									Dim myImg2 As Image = RibbonItemImage
									Dim imgStream As New System.IO.MemoryStream()
									myImg2.Save(imgStream, System.Drawing.Imaging.ImageFormat.Png)

									' Create a new image from the stream while the stream is still open.
									Dim newImg As Image = Image.FromStream(imgStream, True)
									pic4 = New RtfPicture(newImg)
									pic4.Height = 8
									pic4.Width = 8
									p.Add(pic4)
								Else
									' The type name is shortened by removing "Ribbon", so
									' RibbonButton is shown as "Button".
									Dim TypeLabel As New RtfString(Replace(TypeName(ribbonitem), "Ribbon", ""))
									TypeLabel.Font = Word.rtfSmallFont
									TypeLabel.Underline = RtfUnderlineStyle.Single
									p.Add(TypeLabel)
								End If
							End If
							p.Add(New RtfLineBreak)
							p.Alignment = RtfHorizontalAlignment.Center
							Dim ParamName As String = ""
							' Picks the caption shown under the icon. Text boxes use Label instead
							' of Text, and track bars and unlisted types leave the caption empty.
							Select Case True
								Case TypeOf ribbonitem Is RibbonButton
									' i1 comes from IndexOf on the same collection, so Items(i1)
									' is the current ribbonitem.
									ParamName = CType(aRibbonGroup.Items(i1), RibbonButton).Text
								Case TypeOf ribbonitem Is RibbonCheckBox
									ParamName = CType(aRibbonGroup.Items(i1), RibbonCheckBox).Text
								Case TypeOf ribbonitem Is RibbonLabel
									ParamName = CType(aRibbonGroup.Items(i1), RibbonLabel).Text
								Case TypeOf ribbonitem Is RibbonComboBox
									ParamName = CType(aRibbonGroup.Items(i1), RibbonComboBox).Text
								Case TypeOf ribbonitem Is RibbonToggleButton
									ParamName = CType(CType(aRibbonGroup.Items(i1), RibbonToggleButton), RibbonButton).Text
								Case TypeOf ribbonitem Is RibbonNumericBox
									ParamName = CType(aRibbonGroup.Items(i1), RibbonNumericBox).Text
								Case TypeOf ribbonitem Is RibbonTextBox
									ParamName = CType(aRibbonGroup.Items(i1), RibbonTextBox).Label
								Case TypeOf ribbonitem Is RibbonTrackBar
									ParamName = ""
							End Select
							Dim p3 As New RtfString(ParamName)
							p3.Font = Word.rtfSmallFont
							p.Add(p3)

							If IncludeInsights Then
								p.Add(New RtfLineBreak)
								p3 = New RtfString(ribbonitem.Name)
								p3.Font = Word.rtfCommentFont
								p.Add(p3)
							End If

							ItemTable(0, 1).Content.Add(p)
							ItemTable(0, 2).Content.Add(New RtfString(TooltipOfRibbonItem(ribbonitem)))
							Word.DOCX.Add(ItemTable)

						Next

					Next

				Next

			End If
		End With

	End Sub

	''' <summary>
	''' Returns Nothing for a control with zero width or height. Otherwise it focuses the control
	''' and draws it into a bitmap of its Bounds size, which the caller owns.
	''' </summary>
	Private Function ImageOfControl(Control As Control) As Bitmap
		Dim Skalierung As Double = 1

		If Control.Width > 0 AndAlso Control.Height > 0 Then
			Dim MaxHeight As Integer = Control.Bounds.Height
			Dim Bmp1 As Bitmap = Nothing
			Dim Bmp2 As New Bitmap(Control.Bounds.Width, Control.Bounds.Height)
			Dim R As New Rectangle(0, 0, Control.Bounds.Width, Control.Bounds.Height)
			Control.Focus()
			Control.DrawToBitmap(Bmp2, R)
			Return Bmp2
		Else
			Return Nothing
		End If
	End Function

	''' <summary>
	''' Asks the manager for both tooltip sources, picks one through GetReasonableTooltip, and
	''' substitutes "Tooltip fehlt" only when insights are on. The ribbon item, group and control
	''' variants below follow the same steps.
	''' </summary>
	Private Function ToolTipOfInputComponent(Component As InputComponent) As String

		Dim ATooltipFromTooltipManager As String = ""
		Dim ATooltipFromControl As String = ""
		Dim Tekst As String = ""
		If Tooltipmanager IsNot Nothing Then
			ATooltipFromTooltipManager = Tooltipmanager.GetToolTip(Component, TooltipSource.TooltipManager)
			ATooltipFromControl = Tooltipmanager.GetToolTip(Component, TooltipSource.Control)
		End If

		Tekst = GetReasonableTooltip(ATooltipFromControl, ATooltipFromTooltipManager)
		If IncludeInsights Then
			If Tekst = "" Then Tekst = "Tooltip fehlt"
		End If
		Return Tekst
	End Function

	Private Function TooltipOfRibbonItem(Item As RibbonItem) As String

		Dim ATooltipFromTooltipManager As String = ""
		Dim ATooltipFromControl As String = ""
		Dim Tekst As String = ""
		If Tooltipmanager IsNot Nothing Then
			ATooltipFromTooltipManager = Tooltipmanager.GetToolTip(Item, TooltipSource.TooltipManager)
			ATooltipFromControl = Tooltipmanager.GetToolTip(Item, TooltipSource.Control)
		End If

		Tekst = GetReasonableTooltip(ATooltipFromControl, ATooltipFromTooltipManager)
		If IncludeInsights Then
			If Tekst = "" Then Tekst = "Tooltip fehlt"
		End If

		Return Tekst
	End Function

	Private Function TooltipOfRibbonItem(Group As RibbonGroup) As String

		Dim ATooltipFromTooltipManager As String = ""
		Dim ATooltipFromControl As String = ""
		Dim Tekst As String = ""
		If Tooltipmanager IsNot Nothing Then
			' Unlike the other lookups, the group lookups pass an extra False argument to
			' GetToolTip.
			ATooltipFromTooltipManager = Tooltipmanager.GetToolTip(Group, TooltipSource.TooltipManager, False)
			ATooltipFromControl = Tooltipmanager.GetToolTip(Group, TooltipSource.Control, False)
		End If

		Tekst = GetReasonableTooltip(ATooltipFromControl, ATooltipFromTooltipManager)
		If IncludeInsights Then
			If Tekst = "" Then Tekst = "Tooltip fehlt"
		End If

		Return Tekst
	End Function

	Private Function ToolTipOfControl(Control As Control) As String
		Dim ToolTipFromManager As String = ""

		Dim ToolTipFromControl As String = ""

		Dim Tekst As String = ""
		If Tooltipmanager IsNot Nothing Then
			ToolTipFromManager = Tooltipmanager.GetToolTip(Control, TooltipSource.TooltipManager)
			ToolTipFromControl = Tooltipmanager.GetToolTip(Control, TooltipSource.Control)
		End If

		Tekst = GetReasonableTooltip(ToolTipFromControl, ToolTipFromManager)
		If IncludeInsights Then
			If Tekst = "" Then Tekst = "Tooltip fehlt"
		End If
		Return Tekst
	End Function

	''' <summary>
	''' Captures the whole ribbon at its current size, so the result shows whichever tab the caller
	''' has just selected.
	''' </summary>
	Public Function ScreenshotTab(Tab As RibbonTab) As Bitmap
		Dim w As Integer = Tab.Ribbon.Size.Width
		Dim h As Integer = Tab.Ribbon.Size.Height
		Dim b As New Bitmap(w, h)

		Tab.Ribbon.DrawToBitmap(b, Rectangle.FromLTRB(0, 0, w, h))

		Return b
	End Function

	Public Function Screenshot(Ctrl As Control) As Bitmap
		Dim w As Integer = Ctrl.Width
		Dim h As Integer = Ctrl.Height
		Dim b As New Bitmap(w, h)

		Ctrl.DrawToBitmap(b, Rectangle.FromLTRB(0, 0, w, h))

		Return b
	End Function

	''' <summary>
	''' Adds nothing unless insights are on; otherwise the control name goes on a new line in the
	''' comment font.
	''' </summary>
	Private Sub AddControlName(p As RtfParagraph, control As Control)
		If IncludeInsights Then
			Dim s As New RtfString(control.Name)
			s.Font = Word.rtfCommentFont
			p.Add(New RtfLineBreak)
			p.Add(s)
		End If
	End Sub

	''' <summary>
	''' Replaces the field p and returns it. The type name is shortened by removing "Input", so
	''' InputTextBox becomes "TextBox".
	''' </summary>
	Private Function InputComponentName(Component As InputComponent) As RtfParagraph
		Dim s As RtfString = Nothing
		p = New RtfParagraph
		s = New RtfString(Replace(TypeName(Component), "Input", ""))
		s.Font = Word.BodyFont
		p.Add(s)
		If IncludeInsights Then
			p.Add(New RtfLineBreak)
			s = New RtfString(Component.Name)
			s.Font = Word.rtfCommentFont
			p.Add(s)
		End If
		Return p
	End Function

	''' <summary>
	''' The internal name is SpecialItemName when given, otherwise Item.Name. If both are empty, an
	''' empty comment line is still added when insights are on.
	''' </summary>
	Private Function RibbonItemName(Item As RibbonItem, Text As String, Optional SpecialItemName As String = "") As RtfParagraph
		Dim s As RtfString = Nothing
		p = New RtfParagraph
		s = New RtfString(Text)
		s.Font = Word.BodyFont
		p.Add(s)
		If IncludeInsights Then
			If SpecialItemName = "" AndAlso Item IsNot Nothing Then SpecialItemName = Item.Name
			p.Add(New RtfLineBreak)
			s = New RtfString(SpecialItemName)
			s.Font = Word.rtfCommentFont
			p.Add(s)
		End If
		Return p
	End Function

	''' <summary>
	''' Prefers the control's own tooltip and uses the manager's text only when the control's is
	''' empty. For example ("Öffnet", "Speichert") gives "Öffnet", and ("", "Speichert") gives
	''' "Speichert".
	''' </summary>
	Private Function GetReasonableTooltip(TipFromControl As String, TipFromManager As String) As String
		Dim ToolTipText As String = ""

		If TipFromControl <> "" AndAlso TipFromManager <> "" Then
			ToolTipText = TipFromControl
		Else
			If TipFromControl <> "" Then
				ToolTipText = TipFromControl
			Else
				ToolTipText = TipFromManager
			End If
		End If

		' VB treats Nothing as equal to "" in the checks above, so a missing tooltip falls through
		' to here and is returned as an empty string.
		If ToolTipText Is Nothing Then
			Return ""
		Else
			Return ToolTipText
		End If

	End Function


End Class
