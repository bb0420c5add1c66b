' Static helpers for WinForms and ComponentOne controls. Three build small sample bitmaps that
' preview a gradient, a dash style or a hatch pattern. Others fill combo boxes, lists and grids
' from enum names, subfolders or file names. The folder-based fillers all clear the control first
' and select the first entry when there is one. The rest read a name and current value from an
' event sender, or open a document with the system's default program.
Imports System.IO
Imports System.IO.Directory
Imports C1.Win.C1List
Imports Elribex.Foundation.Basics
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Control
Imports C1.Win.C1Command
Imports C1.Win.Ribbon
Imports C1.Win.C1Input
Imports C1.Win.C1InputPanel


Public MustInherit Class ControlTools

  Public Shared Function GetGradientStyleImage(GradientAngle As Single, Color As Color, ImageWidth As Integer, ImageHeight As Integer, Backcolor As Color) As Bitmap

    ' The rectangle is one pixel smaller than the bitmap in each direction, so the gradient leaves
    ' the last row and column transparent. Zero or negative sizes make the Bitmap constructor
    ' throw.
    Dim rc As New Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)
    Dim bmpSample As New Bitmap(ImageWidth, ImageHeight)
    Dim g As Graphics = Graphics.FromImage(bmpSample)
    g.Clear(Color.Transparent)

    ' The gradient runs from Backcolor to Color along GradientAngle, measured in degrees.
    Dim gradientBrush As Brush = New LinearGradientBrush(rc, Backcolor, Color, GradientAngle)
    g.FillRectangle(gradientBrush, rc)
    gradientBrush.Dispose()
    g.Dispose()

    Return bmpSample

  End Function '  GetGradientStyleImage

  Public Shared Function GetStyleLineAndColorImage(LineStyle As DashStyle, Color As Color, ImageWidth As Integer, ImageHeight As Integer, ApplyDash As Boolean, Backcolor As Color) As Bitmap
    Dim rc As New Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)
    Dim bmpSample As New Bitmap(ImageWidth, ImageHeight)
    Dim g As Graphics = Graphics.FromImage(bmpSample)

    g.Clear(Backcolor)

    Dim penLine As New Pen(Color, 1)
    penLine.DashStyle = LineStyle
    ' CInt rounds half to even. With ImageHeight 20, rc.Height is 19 and 9.5 gives row 10; with
    ' ImageHeight 22, 10.5 also gives row 10.
    Dim yMedium As Integer = CInt(rc.Height / 2)
    Dim xOffset As Integer = 0

    ' With ApplyDash False the bitmap is just a plain Backcolor swatch.
    If ApplyDash = True Then
      ' The line spans x = 0 to ImageWidth - 1, the full width, because xOffset is 0.
      g.DrawLine(penLine, New Point(rc.Left + xOffset, yMedium), New Point(rc.Right - xOffset, yMedium))
    End If
    penLine.Dispose()
    g.Dispose()

    Return bmpSample

  End Function '  GetStyleLineAndColorImage

  Public Shared Function GetStyleHatchAndColorImage(Hatch As HatchStyle, Color As Color, ImageWidth As Integer, ImageHeight As Integer, ApplyHatch As Boolean, Backcolor As Color) As Bitmap
    Dim GraphicFrameColor As Color = Backcolor
    Dim hatchBackColor As Color = Color.DarkGray

    Dim rc As New Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)
    Dim bmpSample As New Bitmap(ImageWidth, ImageHeight)
    Dim g As Graphics = Graphics.FromImage(bmpSample)

    Dim pen1 As New Pen(GraphicFrameColor)
    Dim hatch_br As HatchBrush = Nothing
    Dim solid_br As New SolidBrush(Color)

    g.SmoothingMode = SmoothingMode.HighQuality
    ' Color fills the swatch first. The hatch below is drawn on top in two opaque colours, dark
    ' gray over antique white, so when applied it covers that fill.
    g.FillRectangle(solid_br, rc)

    hatch_br = New HatchBrush(Hatch, hatchBackColor, Color.AntiqueWhite)

    If ApplyHatch = True Then g.FillRectangle(hatch_br, rc)

    ' Draw the rectangle outline.
    g.DrawRectangle(pen1, rc)
    hatch_br.Dispose()
    solid_br.Dispose()
    pen1.Dispose()
    g.Dispose()

    Return bmpSample

  End Function '  GetStyleHatchAndColorImage

  Public Shared Function GetStyleHatchAndColorImage(HatchStyleEnumInteger As Integer, Color As Color, ImageWidth As Integer, ImageHeight As Integer, ApplyHatch As Boolean) As Bitmap

    ' The integer is cast directly to HatchStyle, and the frame colour is fixed to gray.
    Return GetStyleHatchAndColorImage(CType(HatchStyleEnumInteger, Drawing2D.HatchStyle), Color, ImageWidth, ImageHeight, ApplyHatch, Color.Gray)

  End Function '   GetStyleHatchAndColorImage

  Public Shared Function GetStyleHatchAndColorImage(Hatch As C1.Win.C1Chart.HatchStyleEnum, Color As Color, ImageWidth As Integer, ImageHeight As Integer, ApplyHatch As Boolean) As Bitmap
    Dim GraphicFrameColor As Color = Color.Gray
    Dim hatchBackColor As Color = Color.DarkGray

    Dim rc As New Rectangle(0, 0, ImageWidth - 1, ImageHeight - 1)
    Dim bmpSample As New Bitmap(ImageWidth, ImageHeight)
    Dim g As Graphics = Graphics.FromImage(bmpSample)

    Dim pen1 As New Pen(GraphicFrameColor)
    Dim hatch_br As HatchBrush = Nothing
    Dim solid_br As New SolidBrush(Color)

    g.SmoothingMode = SmoothingMode.HighQuality
    g.FillRectangle(solid_br, rc)

    ' The cast maps the chart enum to Drawing2D.HatchStyle by numeric value, so the two enums'
    ' values have to correspond.
    hatch_br = New HatchBrush(CType(Hatch, Drawing2D.HatchStyle), hatchBackColor, Color.AntiqueWhite)

    If ApplyHatch = True Then g.FillRectangle(hatch_br, rc)

    ' Draw the rectangle outline.
    g.DrawRectangle(pen1, rc)
    hatch_br.Dispose()
    solid_br.Dispose()
    pen1.Dispose()
    g.Dispose()

    Return bmpSample

  End Function '  GetStyleHatchAndColorImage

  Public Shared Sub FillComboBoxWithEnum(ComboBox As C1Combo, Enumeration As Type, Optional ConvertUnderscoreToSpace As Boolean = False, Optional ExcludeEnumValue0 As Boolean = False, Optional Convert_dot_ToComma As Boolean = False, Optional LetBoxShowAllEntries As Boolean = False _
                                     , Optional MaxEntries As Short = 50, Optional AutoSizeDropDownWidth As Boolean = False, Optional PositiveFilter As List(Of Integer) = Nothing, Optional NegativeFilter As List(Of Integer) = Nothing)

    ' The drop-down width starts at the box plus its scrollbar, so the AutoSize width can never
    ' come out narrower than the closed box.
    Dim ComboBoxWidth As Integer = ComboBox.Width + ComboBox.VScrollBar.Width
    Dim maxWidth As Integer = ComboBoxWidth
    Dim gr As Graphics
    Dim includedInt As Boolean

    If Enumeration IsNot Nothing Then

      With ComboBox
        gr = .CreateGraphics
        gr.PageUnit = GraphicsUnit.Pixel

        .ClearItems()
        .ComboStyle = ComboStyleEnum.DropdownList

        ' NegativeFilter is applied after PositiveFilter, so a value present in both lists is left
        ' out.
        includedInt = True
        Dim entries As New List(Of String)
        Dim sEntry As String
        Dim lastIndexItem As Integer = -1
        ' Entries keep the order GetNameList returns; nothing is sorted here.
        For Each EnumName As String In EnumWrapper.GetNameList(Enumeration, False)
          Dim iValue As Integer = EnumWrapper.GetValueOfName(Enumeration, EnumName)
          If PositiveFilter IsNot Nothing Then
            If PositiveFilter.Contains(iValue) Then includedInt = True Else includedInt = False
          Else
            includedInt = True
          End If
          If NegativeFilter IsNot Nothing Then If NegativeFilter.Contains(iValue) Then includedInt = False
          If includedInt Then
            ' "dot" is replaced before underscores, so a name like "A_1dot5" becomes "A 1,5" when
            ' both options are on.
            If Convert_dot_ToComma Then sEntry = Replace(EnumName, "dot", ",") Else sEntry = EnumName
            If ConvertUnderscoreToSpace Then sEntry = Replace(sEntry, "_", " ")
            If ExcludeEnumValue0 = False OrElse iValue <> 0 Then
              lastIndexItem += 1
              entries.Add(sEntry)
            End If

            ' Width is measured for every filtered-in name, including a value-0 name skipped
            ' above, so a dropped entry can still widen the drop-down.
            maxWidth = Math.Max(CInt(gr.MeasureString(sEntry, ComboBox.Font).Width), maxWidth)
          End If
        Next
        gr.Dispose()

        ' The list is bound to a string array, so SelectedIndex follows the filtered order and not
        ' the enum values.
        .DataSource = entries.ToArray
        .ColumnHeaders = False
        .ExtendRightColumn = True
        .FlatStyle = FlatModeEnum.System

        If .ListCount > 0 Then .SelectedIndex = 0

        ' The 50 threshold is fixed. Below it every entry is shown without scrolling, and
        ' MaxEntries only takes effect for 50 or more entries.
        If .ListCount < 50 Then
          .MaxDropDownItems = CShort(.ListCount)
        Else
          .MaxDropDownItems = MaxEntries
        End If

        If AutoSizeDropDownWidth Then
          ComboBox.DropdownPosition = DropdownPositionEnum.LeftDown
          ' Example: a 120-pixel box with a 17-pixel scrollbar and a 200-pixel widest text gives
          ' max(200, 137) + 30 = 230.
          ComboBox.DropDownWidth = maxWidth + 30 'Scollbar, etc.
        End If

      End With
    End If

  End Sub '  FillComboBoxWithEnum

  Public Shared Sub FillComboWithSubDirsOfAFolder(Folder As String, Combo As C1ComboBox)
    ' GetDirectories throws if Folder does not exist.
    Dim dirs As String() = GetDirectories(Folder)

    With Combo.Items
      .Clear()

      If dirs.Count > 0 Then
        For idxDir As Integer = 0 To dirs.Count - 1

          ' GetFileNameWithoutExtension also trims a folder name at its last dot, so a folder
          ' "v1.2" is listed as "v1".
          Dim dirName As String = System.IO.Path.GetFileNameWithoutExtension(dirs(idxDir))
          .Add(dirName)

        Next

        Combo.SelectedIndex = 0

      End If

    End With

    ' Tag holds True or False, letting callers tell whether any subfolder was found.
    CType(Combo, C1TextBox).Tag = dirs.Count > 0

  End Sub ' FillComboWithSubDirsOfAFolder

  Public Shared Sub FillListBoxWithFilenameOfAFolder(Folder As String, FileFilter As String, List As C1.Win.C1List.C1List)
    ' FileFilter is a wildcard pattern such as "*.xml", and extensions are dropped from the listed
    ' names.
    Dim dirs As String() = Directory.GetFiles(Folder, FileFilter)

    With List
      .DataMode = DataModeEnum.AddItem
      .ClearItems()

      If dirs.Count > 0 Then
        For idxDir As Integer = 0 To dirs.Count - 1

          Dim dirName As String = Path.GetFileNameWithoutExtension(dirs(idxDir))
          .AddItem(dirName)

        Next

        List.SelectedIndex = 0

      End If

    End With

    ' As with the folder variants, Tag records whether anything was listed.
    CType(List, Control).Tag = dirs.Count > 0

  End Sub ' FillListBoxWithFilenameOfAFolder

  Public Shared Sub FillFlexGridWithSubDirsOfAFolder(Folder As String, Grid As C1FlexGrid)
    Dim dirs As String() = GetDirectories(Folder)
    Dim gridRow As Row = Nothing

    With Grid
      ' Redraw stays off while rows are rebuilt, so the grid repaints once at the end.
      .Redraw = False
      .Clear()
      .ExtendLastCol = True
      ' Setting Rows.Count to 0 removes fixed rows too, so row 0 is the first directory.
      .Rows.Count = 0
      .Cols.Count = 1

      If dirs.Count > 0 Then
        For idxDir As Integer = 0 To dirs.Count - 1

          Dim dirName As String = Path.GetFileNameWithoutExtension(dirs(idxDir))
          gridRow = .Rows.Add
          gridRow(0) = dirName

        Next

      Else

        ' The placeholder row keeps Select(0, 0) valid when the folder has no subfolders. Callers
        ' cannot tell it apart from a real folder name, because no Tag flag is set here.
        gridRow = .Rows.Add
        gridRow(0) = "keine Verzeichnisse"

      End If

      .Select(0, 0)
      .Redraw = True

    End With

  End Sub ' FillFlexGridWithSubDirsOfAFolder

  ''' <summary>
  ''' Die Unterordner werden Listenweise als Item(0) angegeben.
  ''' </summary>
  ''' <param name="Folder"></param>
  ''' <param name="List"></param>
  Public Shared Sub FillListBoxWithSubDirsOfAFolder(Folder As String, List As C1.Win.C1List.C1List)

    ' The loop below matches FillListBoxWithFilenameOfAFolder but lists subfolders instead of
    ' files.
    Dim dirs As String() = GetDirectories(Folder)

    With List
      .DataMode = DataModeEnum.AddItem
      .ClearItems()

      If dirs.Count > 0 Then
        For idxDir As Integer = 0 To dirs.Count - 1

          Dim dirName As String = Path.GetFileNameWithoutExtension(dirs(idxDir))
          .AddItem(dirName)

        Next

        List.SelectedIndex = 0

      End If

    End With

    CType(List, Control).Tag = dirs.Count > 0

  End Sub ' FillListBoxWithSubDirsOfAFolder

  ''' <summary>
  ''' Fills a SenderInfo from an Input component, a C1Command or a RibbonItem. It returns Nothing
  ''' for any other sender and throws for a C1FlexGrid.
  ''' </summary>
  Public Shared Function GetInfoFromSender(Sender As Object) As SenderInfo

    Dim info As New SenderInfo

    If TypeOf Sender Is InputComponent Then
      Dim ic As InputComponent = CType(Sender, InputComponent)
      info.ControlTypeName = ic.GetType.Name
      Dim le As Integer = Len(info.ControlTypeName)
      info.ControlName = ic.Name
      ' Shorty is the control name without its type-name prefix: control "InputTextBoxCity" of
      ' type InputTextBox gives "City". Without that prefix Shorty stays unset.
      If Strings.Left(info.ControlName, le) = info.ControlTypeName Then info.Shorty = Mid(info.ControlName, le + 1)

      ' The match is on the exact type name, so a derived control type falls to Case Else and
      ' carries only its names. InputOption also sets no value.
      Select Case info.ControlTypeName
        Case "InputNumericBox"
          info.dValue = CType(ic, InputNumericBox).Value
        Case "InputCheckBox"
          info.bValue = CType(ic, InputCheckBox).Checked
        Case "InputOption"
        Case "InputTextBox"
          info.sValue = CType(ic, InputTextBox).Text
        Case "InputComboBox"
          info.oValue = CType(ic, InputComboBox).SelectedItem
          info.iValue = CType(ic, InputComboBox).SelectedIndex
        Case Else
      End Select
      Return info
    End If

    ' Commands report only their names, never a value.
    If TypeOf Sender Is C1Command Then
      Dim ic As C1Command = CType(Sender, C1Command)
      info.ControlTypeName = ic.GetType.Name
      Dim le As Integer = Len(info.ControlTypeName)
      info.ControlName = ic.Name
      If Strings.Left(info.ControlName, le) = info.ControlTypeName Then info.Shorty = Mid(info.ControlName, le + 1)
      Return info
    End If

    If TypeOf Sender Is RibbonItem Then
      Dim ic As RibbonItem = CType(Sender, RibbonItem)
      info.ControlTypeName = ic.GetType.Name
      Dim le As Integer = Len(info.ControlTypeName)
      info.ControlName = ic.Name
      If Strings.Left(info.ControlName, le) = info.ControlTypeName Then info.Shorty = Mid(info.ControlName, le + 1)

      Select Case info.ControlTypeName
        Case "RibbonToggleButton"
          info.bValue = CType(ic, RibbonToggleButton).Pressed
        Case Else
      End Select

      Return info
    End If

    If TypeOf Sender Is C1FlexGrid Then
      Throw New NotImplementedException
    End If

    Return Nothing

  End Function ' GetInfoFromSender

  ''' <summary>
  ''' Opens a document with the program Windows associates with it; elsewhere the desktop's opener xdg-open does.
  ''' </summary>
  Public Shared Function OpenDocument(Filename As String) As Process
    ' The quotes keep a path containing spaces as a single argument to xdg-open.
    If Environment.OSVersion.Platform = PlatformID.Unix Then Return Process.Start("xdg-open", """" & Filename & """")
    Return Process.Start(Filename)
  End Function ' OpenDocument

End Class
