' Shared helpers for a C1Ribbon: they fill item icon sets, set fonts, switch groups of items on or
' off, and fill and search ribbon combo boxes. The icon routines first clear an item's IconSet and
' then add new icons at fixed pixel sizes, built from an SVG file, from the item's SmallImage and
' LargeImage, or from objects passed to Iconing.GetImageAsPNG. The reflection helpers read or
' write IconSet, SmallImage and LargeImage by property name, whatever the item's runtime type.
' FillComboBoxWithIntegerArray works through FillComboBoxWithList, and GetIndexWithGivenTag finds
' items by the Integer tags these fill routines attach. The class keeps no state of its own; every
' method acts only on the objects passed to it.
Imports C1.Framework
Imports C1.Win.Ribbon
Imports Elribex.Foundation
Imports Elribex.Foundation.Supplies
Imports System.Reflection
Imports Elribex.Foundation.Basics
Imports System.Xml

''' <summary>
''' MustInherit and holding only Shared members, the class serves as a namespace for static helpers
''' and is never instantiated.
''' </summary>
Public MustInherit Class RibbonTools
   ''' <summary>
   ''' if a given RibbonItem inherits from RibbonIconItem, 
   ''' it is tested if a specific iconset is avaiable
   ''' </summary>
   ''' <param name="RibbonItem"></param>
   ''' <param name="SVGFilename"></param>
   ''' <remarks></remarks>
   Public Overloads Shared Sub SetSVGIconToRibbonItemIconSet(ByVal RibbonItem As RibbonItem, ByVal SVGFilename As String)
      Dim Item As RibbonIconItem
      ' Items that are not RibbonIconItem, and files that do not exist, make the method return
      ' without touching the item's IconSet.
      If TypeOf RibbonItem Is RibbonIconItem Then
         Item = CType(RibbonItem, RibbonIconItem)
         If System.IO.File.Exists(SVGFilename) Then
            Dim SVGContent As New XmlDocument
            Dim Icon As C1PathIcon = Nothing
            ' Load throws on malformed XML, and because the IconSet has not been cleared yet, the
            ' item keeps its old icons in that case.
            SVGContent.Load(SVGFilename)
            ' do the iconing 
            Dim Size() As Integer = {16, 20, 32}
            Item.IconSet.Clear()
            For Each StVal As Integer In Size
               ' The icon name is the file name plus the size, e.g. "arrow.svg" gives
               ' "arrow.svg16", "arrow.svg20" and "arrow.svg32". Each size receives the same full
               ' SVG markup; only the icon's box differs.
               Icon = New C1PathIcon(SVGFilename & StVal.ToString, New System.Drawing.Size(StVal, StVal), System.Drawing.Color.Transparent, SVGContent.InnerXml)
               Icon.AllowSmoothing = True
               Item.IconSet.Add(Icon)
            Next
         End If
      End If
   End Sub

   ''' <summary>
   ''' Visits the direct items of every group on every tab. Each RibbonIconItem gets its icon set
   ''' rebuilt from its own SmallImage as a 16x16 icon and its LargeImage as a 32x32 icon, both
   ''' using the given monochrome mode.
   ''' </summary>
   Public Overloads Shared Sub CopyLargeAndSmallImageToIconSet(ByVal Ribbon As C1.Win.Ribbon.C1Ribbon, ByVal ShowAsMonoChrome As ShowAsMonochrome)
      Dim I As RibbonIconItem
      Dim Iconset As IconSet = Nothing
      Dim TmpImg As System.Drawing.Image
      Dim SmallImg As System.Drawing.Image
      For Each T As RibbonTab In Ribbon.Tabs
         For Each Gr As RibbonGroup In T.Groups
            For Each Item As RibbonItem In Gr.Items
               If TypeOf Item Is RibbonIconItem Then
                  I = CType(Item, RibbonIconItem)
                  ' since C1Ribbon is a TeeChartNightmare, copy all images
                  ' and throw them into the iconset
                  ' 32er
                  TmpImg = I.LargeImage
                  ' 16er
                  SmallImg = I.SmallImage
                  ' The images are read before the set is cleared. An item with no small or large
                  ' image still gets an icon whose Source is Nothing.
                  Iconset = I.IconSet
                  Iconset.Clear()
                  ' Names follow Item.Name plus the size, so an item "btnSave" yields "btnSave16"
                  ' and "btnSave32".
                  Dim Ic As C1BitmapIcon = New C1BitmapIcon(Item.Name & "16")
                  Ic.Source = SmallImg
                  Ic.Size = New System.Drawing.Size(16, 16)
                  Ic.ShowAsMonochrome = ShowAsMonoChrome
                  Iconset.Add(Ic)
                  Ic = New C1BitmapIcon(Item.Name & "32")
                  Ic.Source = TmpImg
                  Ic.Size = New System.Drawing.Size(32, 32)
                  Ic.ShowAsMonochrome = ShowAsMonoChrome
                  Iconset.Add(Ic)
               End If
            Next
         Next
      Next
   End Sub

   ''' <summary>
   ''' Builds 16, 20 and 32 pixel bitmap icons for each dictionary key from its value through
   ''' Iconing.GetImageAsPNG. The three optional lists name items that must skip the matching size.
   ''' </summary>
   Public Overloads Shared Sub CompileIconSet(ByVal ImageOfItem As Dictionary(Of RibbonItem, Object),
                                              Optional ByVal NoSize16 As List(Of RibbonItem) = Nothing,
                                              Optional ByVal NoSize20 As List(Of RibbonItem) = Nothing,
                                              Optional ByVal NoSize32 As List(Of RibbonItem) = Nothing)

      Dim I16 As New IconingSettings(16)
      Dim I20 As New IconingSettings(20)
      Dim I32 As New IconingSettings(32)

      ' If NoSize16 is omitted, all three lists are replaced by empty ones, even a NoSize20 or
      ' NoSize32 the caller passed. Per-item exclusions for 20 or 32 therefore apply only when
      ' NoSize16 is also given, even if it is empty.
      If NoSize16 Is Nothing Then
         NoSize16 = New List(Of RibbonItem)
         NoSize20 = New List(Of RibbonItem)
         NoSize32 = New List(Of RibbonItem)
      End If
      If NoSize20 Is Nothing Then NoSize20 = New List(Of RibbonItem)
      If NoSize32 Is Nothing Then NoSize32 = New List(Of RibbonItem)

      Dim Iconset As IconSet = Nothing
      For Each Item As RibbonItem In ImageOfItem.Keys
         ' The empty Catch swallows every failure for an item. A key that is not a RibbonButton
         ' fails the cast and is skipped. An image conversion that throws leaves that item's set
         ' cleared and only partly filled.
         Try
            Iconset = CType(CType(Item, RibbonButton), RibbonIconItem).IconSet

            ' set the iconset if an item is iconsettabled
            If Iconset IsNot Nothing Then
               ' The set is cleared even when all three sizes are excluded, which leaves the item
               ' with no icons.
               Iconset.Clear()
               Dim Ic As C1BitmapIcon

               ' Example: an item listed only in NoSize20 ends with "Name16" and "Name32".
               If Not NoSize16.Contains(Item) Then
                  Ic = New C1BitmapIcon(Item.Name & "16")
                  Ic.Source = Iconing.GetImageAsPNG(ImageOfItem.Item(Item), I16, "", ResourceType.Icon, False)
                  Ic.Size = New System.Drawing.Size(16, 16)
                  ' Here the icons are always in full colour, unlike
                  ' CopyLargeAndSmallImageToIconSet, which takes the mode from its caller.
                  Ic.ShowAsMonochrome = ShowAsMonochrome.None
                  Iconset.Add(Ic)
               End If

               If Not NoSize20.Contains(Item) Then
                  Ic = New C1BitmapIcon(Item.Name & "20")
                  Ic.Source = Iconing.GetImageAsPNG(ImageOfItem.Item(Item), I20, "", ResourceType.Icon, False)
                  Ic.Size = New System.Drawing.Size(20, 20)
                  Ic.ShowAsMonochrome = ShowAsMonochrome.None
                  Iconset.Add(Ic)
               End If

               If Not NoSize32.Contains(Item) Then
                  Ic = New C1BitmapIcon(Item.Name & "32")
                  Ic.Source = Iconing.GetImageAsPNG(ImageOfItem.Item(Item), I32, "", ResourceType.Icon, False)
                  Ic.Size = New System.Drawing.Size(32, 32)
                  Ic.ShowAsMonochrome = ShowAsMonochrome.None
                  Iconset.Add(Ic)
               End If

            End If
         Catch
         End Try
      Next
   End Sub

   ''' <summary>
   ''' Helper, adjusting font according to control
   ''' </summary>
   ''' <param name="Ribbon"></param>
   ''' <remarks></remarks>
   Public Overloads Shared Sub SetStyle(ByVal Ribbon As C1.Win.Ribbon.C1Ribbon)
      ' A Nothing ribbon is ignored.
      If Ribbon IsNot Nothing Then
         ' Font and style at RibbonBar and ConfigPanel according to their owners
         Dim CF As System.Drawing.Font = Ribbon.Font
         ' One Font instance, the ribbon's own, is shared by all five style font slots below.
         Dim F As System.Drawing.Font = CF

         ' BeginUpdate and EndUpdate bracket the five font changes so the style takes them as one
         ' batch.
         Ribbon.RibbonStyle.BeginUpdate()

         ' apply font
         Ribbon.RibbonStyle.FontSet(StyleFont.Icon).SpecificFont = F               ' Icons
         Ribbon.RibbonStyle.FontSet(StyleFont.MetroLButton).SpecificFont = F       ' "large"
         Ribbon.RibbonStyle.FontSet(StyleFont.Button).SpecificFont = F             ' "small"
         Ribbon.RibbonStyle.FontSet(StyleFont.MetroLGroup).SpecificFont = F        ' Group
         Ribbon.RibbonStyle.FontSet(StyleFont.Group).SpecificFont = F              ' Group Caption

         Ribbon.RibbonStyle.EndUpdate()
      End If
   End Sub

   Public Overloads Shared Function HasIconSet(ByVal RibbonItem As RibbonItem) As Boolean
      ' Checks only that a public property named IconSet exists on the runtime type, not its type
      ' or whether it holds a value.
      Dim Prop As PropertyInfo = RibbonItem.GetType.GetProperty("IconSet")
      If Prop IsNot Nothing Then
         Return True
      Else
         Return False
      End If
   End Function

   Public Overloads Shared Function GetSmallImageFromRibbonItem(ByVal RibbonItem As RibbonItem) As System.Drawing.Image
      ' Returns Nothing both when the type has no SmallImage property and when that property is
      ' Nothing, so callers cannot tell the two apart.
      Dim Prop As PropertyInfo = RibbonItem.GetType.GetProperty("SmallImage")
      If Prop IsNot Nothing Then
         Return CType(Prop.GetValue(RibbonItem), System.Drawing.Image)
      Else
         Return Nothing
      End If
   End Function

   Public Overloads Shared Function GetLargeImageFromRibbonItem(ByVal RibbonItem As RibbonItem) As System.Drawing.Image
      Dim Prop As PropertyInfo = RibbonItem.GetType.GetProperty("LargeImage")
      If Prop IsNot Nothing Then
         Return CType(Prop.GetValue(RibbonItem), System.Drawing.Image)
      Else
         Return Nothing
      End If
   End Function

   Public Overloads Shared Sub AssignSmallImageToRibbonItem(ByVal RibbonItem As RibbonItem, ByVal Image As System.Drawing.Image)
      ' Types without a SmallImage property are left unchanged without any error.
      Dim Prop As PropertyInfo = RibbonItem.GetType.GetProperty("SmallImage")
      If Prop IsNot Nothing Then
         Prop.SetValue(RibbonItem, Image)
      End If
   End Sub
   Public Overloads Shared Sub AssignLargeImageToRibbonItem(ByVal RibbonItem As RibbonItem, ByVal Image As System.Drawing.Image)
      Dim Prop As PropertyInfo = RibbonItem.GetType.GetProperty("LargeImage")
      If Prop IsNot Nothing Then
         Prop.SetValue(RibbonItem, Image)
      End If
   End Sub
   ''' <summary>
   ''' Enabled and Visible are applied separately, so Enabled = Undefined with a defined Visible
   ''' shows or hides the direct group items and leaves their enabled state alone.
   ''' </summary>
   Public Overloads Shared Sub setRibbongroupMembersFeatures(ByVal RibbonGroup As RibbonGroup, ByVal Enabled As Boolean3, ByVal Visible As Boolean3)
      Dim RI As RibbonItem
      For Each RI In RibbonGroup.Items
         ' Undefined leaves the property untouched. Other Boolean3 members go through CBool,
         ' so any nonzero underlying value means True.
         If Not Enabled = Boolean3.Undefined Then
            RI.Enabled = CBool(Enabled)
         End If
         If Not Visible = Boolean3.Undefined Then
            RI.Visible = CBool(Visible)
         End If
      Next
   End Sub

   ''' <summary>
   ''' Replaces the combo's entries with the strings in order, switches it to DropDownList and
   ''' selects the first entry. Each entry's tag is the TagList element at the same position, or its
   ''' own index when TagList is missing or too short.
   ''' </summary>
   Public Overloads Shared Sub FillComboBoxWithList(ComboBox As RibbonComboBox, List As List(Of String), Optional TagList As List(Of Object) = Nothing)
      With ComboBox
         .Items.Clear()
         .DropDownStyle = RibbonComboBoxStyle.DropDownList

         Dim ItemList() As String = List.ToArray
         Dim TagArray() As Object = Nothing
         If TagList IsNot Nothing Then TagArray = TagList.ToArray
         Dim N As Integer
         Dim TagVal As Object
         For N = 0 To ItemList.Count - 1
            ' Example: List {"a","b","c"} with TagList {x} gives tags x, 1, 2.
            If TagArray IsNot Nothing AndAlso N < TagArray.Count Then
               TagVal = TagArray(N)
            Else
               TagVal = N
            End If
            ' Items.Add returns the new item, so its Tag is set in the same statement.
            .Items.Add(ItemList(N)).Tag = TagVal
         Next
         If ComboBox.Items.Count > 0 Then
            .SelectedIndex = 0
         End If
      End With
   End Sub

   ''' <summary>
   ''' Each integer becomes its ToString text, e.g. {8, 10} gives "8" and "10". Without a TagList
   ''' the tags are the positions 0 and 1, not the integer values.
   ''' </summary>
   Public Overloads Shared Sub FillComboBoxWithIntegerArray(ByVal ComboBox As RibbonComboBox, ByVal IntegerArray() As Integer,
                                                            Optional ByVal TagList As List(Of Object) = Nothing)

      Dim ListOfStrings As New List(Of String)
      For Each I As Integer In IntegerArray
         ListOfStrings.Add(I.ToString)
      Next

      FillComboBoxWithList(ComboBox, ListOfStrings, TagList)
   End Sub

   ''' <summary>
   ''' Adds one entry per enum name, tagged with that name's integer value, then selects the first
   ''' entry.
   ''' </summary>
   Public Overloads Shared Sub FillComboBoxWithEnum(ByVal ComboBox As RibbonComboBox,
                                                    ByVal Enumeration As Type,
                                                    Optional ByVal ConvertUnderscoreToSpace As Boolean = False,
                                                    Optional ByVal ExcludeEnumValue0 As Boolean = False,
                                                    Optional ByVal Convert_dot_ToComma As Boolean = False,
                                                    Optional ByVal PositiveFilter As List(Of Integer) = Nothing,
                                                    Optional ByVal NegativeFilter As List(Of Integer) = Nothing)

      With ComboBox
         .Items.Clear()
         .DropDownStyle = RibbonComboBoxStyle.DropDownList
         Dim S As String = ""

         For Each St As String In EnumWrapper.GetNameList(Enumeration, False)
            Dim val As Integer = EnumWrapper.GetValueOfName(Enumeration, St)
            ' before adding to the list, apply filters, at least
            ' a PositiveFilter
            Dim doit As Boolean = True
            If PositiveFilter IsNot Nothing Then
               If Not PositiveFilter.Contains(val) Then
                  doit = False
               Else
                  doit = True
               End If
            End If
            If NegativeFilter IsNot Nothing Then
               If NegativeFilter.Contains(val) Then
                  doit = False
               End If
            End If
            If doit Then
               ' "dot" is replaced first and underscores second, so "Ratio_1dot5" becomes "Ratio
               ' 1,5" when both options are on.
               If Convert_dot_ToComma Then
                  S = Replace(St, "dot", ",")
               Else
                  S = St
               End If
               If ConvertUnderscoreToSpace Then
                  S = Replace(S, "_", " ")
               End If
               ' ExcludeEnumValue0 is tested after the filters, so value 0 is dropped even when
               ' the positive filter lists it.
               If Not ExcludeEnumValue0 OrElse Not val = 0 Then
                  .Items.Add(S).Tag = val
               End If
            End If
         Next
         ' select first item 
         If ComboBox.Items.Count > 0 Then
            .SelectedItem = .Items(0)
         End If
      End With
   End Sub

   ''' <summary>
   ''' returns the index of the last item carrying the given tag
   ''' </summary>
   ''' <param name="ComboBox"></param>
   ''' <param name="Tag"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Overloads Shared Function GetIndexWithGivenTag(ComboBox As RibbonComboBox, Tag As Object) As Integer
      ' Index starts at 0, so a tag with no match returns 0, the same result as a match on the
      ' first entry.
      Dim Index As Integer
      For Each RIt As RibbonItem In ComboBox.Items
         ' Both the item tags and the given tag must be boxed Integers, or DirectCast throws. The
         ' Integer tags set by the fill routines above satisfy this, but TagList objects of other
         ' types do not.
         If DirectCast(RIt.Tag, Integer) = DirectCast(Tag, Integer) Then
            ' The loop does not stop on a match, so the last matching entry decides the index.
            Index = RIt.OwnerCollection.IndexOf(RIt)
         End If
      Next
      Return Index
   End Function

   ''' <summary>
   ''' compared to similar routine in TOOLS.VB, this is limited to: RibbonCommands
   ''' </summary>
   ''' <param name="Component"></param>
   ''' <remarks></remarks>
   Public Overloads Shared Function ManageHandlerForDirectValueChangedEvent(ByVal Component As RibbonItem,
                                                                            ByVal Handler As EventHandler,
                                                                            ByVal Mode As HandlerManagingMode) As Boolean

      ' Matching is by exact runtime type name, so a subclass of RibbonToggleButton falls into
      ' Case Else and returns False.
      Select Case Component.GetType.Name
         Case "RibbonToggleButton"
            ' Any mode other than Add removes the handler.
            If Mode = HandlerManagingMode.Add Then
               AddHandler CType(Component, RibbonToggleButton).PressedButtonChanged, Handler
            Else
               RemoveHandler CType(Component, RibbonToggleButton).PressedButtonChanged, Handler
            End If
            Return True
         Case Else
      End Select
      ' False tells the caller that no event was wired for this item type.
      Return False
   End Function
End Class
