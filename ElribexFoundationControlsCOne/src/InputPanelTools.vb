' Shared helper routines for ComponentOne InputPanel controls: styling a panel and scaling its
' item widths, enabling or collapsing components, filling combo boxes from lists, installed font
' families or enumerations, range-checking numeric boxes, sizing a component to its text, reading
' a sender's type, name and value, and attaching or detaching change handlers. The class declares
' no fields, so the routines share no state and may be called in any order. All fill routines
' follow one pattern: clear the items, force DropDownList so only listed entries can be chosen,
' add the entries, then select either a preset index or the first entry.
Imports System.Drawing.Text

Public MustInherit Class InputPanelTools

#Region "Basic Settings"

#Region "Style"
    ''' <summary>
    ''' Applies the panel's own font to input text and, when Scale is True, shrinks item widths by
    ''' the factor zieleuro. The panel must already sit on a form, because FindForm's result is
    ''' dereferenced unconditionally below.
    ''' </summary>
    Public Shared Sub setStyle(ByVal InputPanel As C1.Win.C1InputPanel.C1InputPanel, Optional Scale As Boolean = False)


        With InputPanel.InputStyle
            ' BeginUpdate/EndUpdate bracket the style changes so they are applied as one batch.
            .BeginUpdate()
            .FontSet(C1.Win.C1InputPanel.StyleFont.Input).SpecificFont = InputPanel.Font
            .ConstSet(C1.Win.C1InputPanel.StyleConst.Background) = 10
            .EndUpdate()
        End With

        Dim zieleuro As Double = 0.7
        Dim ParentForm As Form = InputPanel.FindForm

        'Abhängig von CurrentAutoScaleDimensions!!!!!!!!!
        Select Case ParentForm.AutoScaleMode
            Case AutoScaleMode.Dpi
            Case AutoScaleMode.Font
        End Select

        Dim fmt As SizeF = ParentForm.CurrentAutoScaleDimensions


        ' Items with an explicit Width move that width, scaled, into ElementWidth and switch Width
        ' to -1. For example, Width 200 becomes ElementWidth 140. Items that already have Width -1
        ' get only their ElementWidth scaled.
        If Scale Then
            For Each ele As C1.Win.C1InputPanel.InputComponent In InputPanel.Items
                Dim CurrentPanelWidth As Integer = ele.Width
                If CurrentPanelWidth > -1 Then
                    ele.Width = -1
                    ele.ElementWidth = CurrentPanelWidth * zieleuro
                    ele.Width = ele.Width * zieleuro
                Else
                    ' An ElementWidth of exactly 100 is left unchanged; any other value is
                    ' multiplied by the factor.
                    If ele.ElementWidth <> 100 Then
                        ele.ElementWidth = ele.ElementWidth * zieleuro
                    End If
                End If
            Next

        End If

    End Sub

#End Region


#Region "Enabled-Setting: All Members"

    ''' <summary>
    ''' Walks only the panel's top-level Items collection and gives each one the same Enabled value.
    ''' </summary>
    Public Shared Sub SetEnabledPropertyToAllMembers(InputPanel As C1.Win.C1InputPanel.C1InputPanel, Enabled As Boolean)

        For Each ele As C1.Win.C1InputPanel.InputComponent In InputPanel.Items
            ele.Enabled = Enabled
        Next
    End Sub

#End Region


#Region "Collapsed and Expanded"
    ''' <summary>
    ''' State True makes the component Visible and False collapses it. A collapsed component stops
    ''' taking layout space instead of only being hidden.
    ''' </summary>
    Public Shared Sub SetCollapsed(ByVal Component As C1.Win.C1InputPanel.InputComponent,
                                            ByVal State As Boolean)
        If State = True Then
            Component.Visibility = C1.Win.C1InputPanel.Visibility.Visible
        Else
            Component.Visibility = C1.Win.C1InputPanel.Visibility.Collapsed
        End If
    End Sub

#End Region


#End Region


#Region "Fill Componentes with Lists of..."


#Region "Fill CmbBox with List(Of Double)"

    ''' <summary>
    ''' Entries are matched to the preset by their formatted text, not by numeric equality. With
    ''' DisplayFormat "0.0" and Unit " mm", a preset of 2.5 becomes "2.5 mm" and selects the item
    ''' that formats to the same string. When no item matches, or the preset is NaN, index 0 is
    ''' selected.
    ''' </summary>
    Public Shared Sub FillComboBoxWithListOfDouble(cmb As C1.Win.C1InputPanel.InputComboBox, ByVal List As List(Of Double), Optional ByVal Preset As Double = Double.NaN, Optional DisplayFormat As String = "G", Optional Unit As String = "")

        'Wir merken uns erstmal wo der "Preset" vorkommt:
        Dim idx_Preset As Integer = 0


        'Comboboxing löschen
        cmb.Items.Clear()
        cmb.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList

        ' The preset goes through exactly the same Format call and suffix as every item, so the
        ' string comparison below lines up with what is displayed.
        Dim str_Preset As String = Format(Preset, DisplayFormat) & Unit

        For Each d As Double In List

            Dim str_d As String = Format(d, DisplayFormat) & Unit
            Dim idx As Integer = cmb.Items.AddText(str_d)

            ' The raw Double is kept in Tag, so callers can read the selected value back without
            ' parsing the display text and its unit.
            cmb.Items(idx).Tag = d

            'IndexPreset auch merken
            If Not Double.IsNaN(Preset) Then
                ' This overwrites on every match, so if two list values format to the same text,
                ' the later item wins.
                If str_d = str_Preset Then
                    idx_Preset = idx
                End If
            End If

        Next

        cmb.SelectedIndex = idx_Preset


    End Sub

    ''' <summary>
    ''' Items are matched to the preset by plain string equality; the last equal entry wins, and
    ''' index 0 is selected when nothing matches.
    ''' </summary>
    Public Shared Sub FillComboBoxWithListOfStrings(cmb As C1.Win.C1InputPanel.InputComboBox, ByVal List As List(Of String), Optional ByVal Preset As String = "")

        'Wir merken uns erstmal wo der "Preset" vorkommt:
        Dim idx_Preset As Integer = 0



        'Comboboxing löschen
        cmb.Items.Clear()
        cmb.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList

        For Each d As String In List

            Dim str_d As String = d
            Dim idx As Integer = cmb.Items.AddText(str_d)

            cmb.Items(idx).Tag = d

            'IndexPreset auch merken
            If str_d = Preset Then
                idx_Preset = idx
            End If


        Next

        cmb.SelectedIndex = idx_Preset


    End Sub


    ''' <summary>
    ''' Works like the Double variant, but the preset is a Double that is formatted with the same
    ''' format and unit. A preset of 3.0 with "G" gives "3", which matches the integer 3, while 3.5
    ''' matches no item and leaves index 0 selected.
    ''' </summary>
    Public Shared Sub FillComboBoxWithListOfInteger(cmb As C1.Win.C1InputPanel.InputComboBox, ByVal List As List(Of Integer), Optional ByVal Preset As Double = Double.NaN, Optional DisplayFormat As String = "G", Optional Unit As String = "")

        'Wir merken uns erstmal wo der "Preset" vorkommt:
        Dim idx_Preset As Integer = 0


        'Comboboxing löschen
        cmb.Items.Clear()
        cmb.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList

        Dim str_Preset As String = Format(Preset, DisplayFormat) & Unit

        For Each d As Integer In List

            Dim str_d As String = Format(d, DisplayFormat) & Unit
            Dim idx As Integer = cmb.Items.AddText(str_d)

            ' Tag keeps the Integer itself, so a caller casting Tag should expect Integer, not
            ' Double.
            cmb.Items(idx).Tag = d

            'IndexPreset auch merken
            If Not Double.IsNaN(Preset) Then
                If str_d = str_Preset Then
                    idx_Preset = idx
                End If
            End If

        Next

        cmb.SelectedIndex = idx_Preset


    End Sub

#End Region

#End Region

#Region "Fill Combobox with System FontFamily"
    ''' <summary>
    ''' Lists the installed font family names in the order InstalledFontCollection returns them and
    ''' selects the preset family, falling back to Arial and then to index 0.
    ''' </summary>
    Public Shared Sub FillComboBoxWithAvailableFontFamilies(cmb As C1.Win.C1InputPanel.InputComboBox, Optional ByVal PresetFontFamily As String = "")

        'Aus der System.Drawing:
        Dim allFonts As System.Drawing.Text.InstalledFontCollection = New System.Drawing.Text.InstalledFontCollection

        'Wir merken uns erstmal wo der "Preset" vorkommt:
        Dim idx_Preset As Integer = 0

        'Comboboxing löschen
        cmb.Items.Clear()
        cmb.DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList

        For Each d As FontFamily In allFonts.Families
            Dim idx As Integer = cmb.Items.AddText(d.Name)

            ' The preset wins when found. Otherwise Arial is the fallback, because idx_Preset = 0
            ' stands for "nothing chosen yet" unless the first family is the preset.
            If d.Name = PresetFontFamily Then

                'IndexPreset auch merken
                idx_Preset = idx

            End If
            ' Trace: with an uninstalled preset and Arial at index 5, idx_Preset stays 0 until
            ' Arial sets it to 5. A preset found after Arial later overwrites that 5, while a
            ' preset found before Arial makes idx_Preset nonzero, so Arial is skipped.
            If d.Name = "Arial" Then
                If idx_Preset = 0 AndAlso allFonts.Families(0).Name <> PresetFontFamily Then

                    'IndexPreset auch merken
                    idx_Preset = idx

                End If
            End If
        Next

        cmb.SelectedIndex = idx_Preset

        ' The collection is disposed only after its Families have been read and all names copied
        ' into the combo box.
        allFonts.Dispose()

    End Sub
#End Region

#Region "Validation: Numeric Boxes"
    ''' <summary>
    ''' A value counts as valid only when the box is not Nothing, holds a value, and that value lies
    ''' within Minimum and Maximum, both bounds inclusive.
    ''' </summary>
    Public Shared Function IsNumBoxValueValid(ByVal NumBox As C1.Win.C1InputPanel.InputNumericBox) As Boolean
        IsNumBoxValueValid = False
        If NumBox IsNot Nothing Then
            If NumBox.ValueIsNull = False Then
                If NumBox.Value >= NumBox.Minimum AndAlso NumBox.Value <= NumBox.Maximum Then
                    IsNumBoxValueValid = True
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Overload for event handlers that receive the sender as Object; any sender that is not an
    ''' InputNumericBox raises NotSupportedException rather than returning False.
    ''' </summary>
    Public Shared Function IsNumBoxValueValid(ByVal Sender As Object) As Boolean

        IsNumBoxValueValid = False
        ' TryCast yields Nothing for other types, which triggers the exception on the next line.
        Dim NumBox As C1.Win.C1InputPanel.InputNumericBox = TryCast(Sender, C1.Win.C1InputPanel.InputNumericBox)
        If NumBox Is Nothing Then
            Throw New NotSupportedException("Es wird eine Inputbox erwartet")
        End If


        If NumBox IsNot Nothing Then
            If NumBox.ValueIsNull = False Then
                If NumBox.Value >= NumBox.Minimum AndAlso NumBox.Value <= NumBox.Maximum Then
                    IsNumBoxValueValid = True
                End If
            End If
        End If

    End Function
#End Region

#Region "General: Autsize"
    ''' <summary>
    ''' Computes the size needed to show Text in the component, using UHD4KTools for the
    ''' measurement, and, unless CalculateOnly is True, writes that size to the component. The
    ''' computed size is returned in both cases.
    ''' </summary>
    Public Shared Function ResizeTextProperty(Component As C1.Win.C1InputPanel.InputComponent,
                                              Text As String,
                                              Optional CalculateOnly As Boolean = False,
                                              Optional UseFontQuad As Boolean = False) As Size

        Dim EffectiveFont As System.Drawing.Font = Component.Font

        'Zurückgegebeewert deklarieren:
        Dim s As Size
        'True => Reine Berechnung
        'False => Anpassung der Umgebung an Font


        'Wenn hier nichts gegeben wurde, wird die Berechnung aus Input_Panel.Font genommen
        If EffectiveFont Is Nothing Then
            ' Falls back to the owning panel's font when the component has no font of its own.
            EffectiveFont = Component.InputPanel.Font
        End If

        Dim ut As New UHD4KTools(EffectiveFont)

        'Problem: Wenn min Width nicht erreicht wird!


        If UseFontQuad Then

            ' With UseFontQuad the width reserves space by character count instead of measuring
            ' the actual glyphs, so strings of equal length get equal widths. Left and right
            ' padding are added in both branches.
            s.Width = ut.GetLengthReservation(Text.Length) + Component.Padding.Left + Component.Padding.Right
            s.Height = ut.QuadHeight

        Else
            s.Width = ut.TextLength(Text) + Component.Padding.Left + Component.Padding.Right
            s.Height = ut.QuadHeight
        End If

        ' Only Width and Height are assigned; any minimum size the component enforces is not
        ' considered here.
        If CalculateOnly = False Then
            Component.Width = s.Width
            Component.Height = s.Height
        End If

        Return s

    End Function
#End Region

#Region " Get Type from sender "

    ''' <summary>
    ''' Packs a sender's control, type name, name and current value into a SenderInfo. Returns
    ''' Nothing when the sender is neither an InputComponent nor a C1Command.
    ''' </summary>
    Public Shared Function GetInfoFromSender(ByVal Sender As Object) As SenderInfo

        Dim iSI As New SenderInfo

        If TypeOf Sender Is C1.Win.C1InputPanel.InputComponent Then

            Dim ic As C1.Win.C1InputPanel.InputComponent = DirectCast(Sender, C1.Win.C1InputPanel.InputComponent)

            iSI.Control = ic
            iSI.ControlTypeName = ic.GetType.Name
            Dim i As Integer = Len(iSI.ControlTypeName)

            iSI.ControlName = ic.Name

            ' Shorty is the name with the type-name prefix removed. For type "InputNumericBox" (15
            ' characters) and name "InputNumericBoxSpeed", Left gives the type name and Mid from
            ' character 16 gives "Speed". Names without that prefix leave Shorty unset.
            If Left(iSI.ControlName, i) = iSI.ControlTypeName Then
                iSI.Shorty = Mid(iSI.ControlName, i + 1)
            End If

            ' The value field is chosen by exact runtime type name, so a subclass with a different
            ' name falls to Case Else and gets no value. A combo box fills both the selected item
            ' and the index.
            Select Case iSI.ControlTypeName
                Case "InputNumericBox"
                    iSI.dValue = DirectCast(ic, C1.Win.C1InputPanel.InputNumericBox).Value
                Case "InputCheckBox"
                    iSI.bValue = DirectCast(ic, C1.Win.C1InputPanel.InputCheckBox).Checked
                Case "InputOption"

                Case "InputTextBox"
                    iSI.sValue = DirectCast(ic, C1.Win.C1InputPanel.InputTextBox).Text
                Case "InputComboBox"
                    iSI.oValue = DirectCast(ic, C1.Win.C1InputPanel.InputComboBox).SelectedItem
                    iSI.iValue = DirectCast(ic, C1.Win.C1InputPanel.InputComboBox).SelectedIndex
                Case Else
            End Select

            Return iSI
        ElseIf TypeOf Sender Is C1.Win.C1Command.C1Command Then


            ' For commands only the type name, name and Shorty are filled; Control and the value
            ' fields stay unset.
            Dim cb As C1.Win.C1Command.C1Command = DirectCast(Sender, C1.Win.C1Command.C1Command)
            iSI.ControlTypeName = cb.GetType.Name
            Dim i As Integer = Len(iSI.ControlTypeName)

            iSI.ControlName = cb.Name

            If Left(iSI.ControlName, i) = iSI.ControlTypeName Then
                iSI.Shorty = Mid(iSI.ControlName, i + 1)
            End If
            Return iSI

        End If

        Return Nothing

    End Function


#End Region

#Region "Manage Direct Event Handler on InputPanel Elements"

    ''' <summary>
    ''' Subscribes or unsubscribes Handler on each supported type's immediate change event, chosen
    ''' by exact type name. Returns False without touching events for unsupported types, and True
    ''' otherwise. Any Mode other than Add is treated as removal, and removal needs an equal
    ''' delegate to the one that was added.
    ''' </summary>
    Public Shared Function ManageHandlerForDirectValueChangedEvent(ByVal Component As C1.Win.C1InputPanel.InputComponent,
                                                      ByVal Handler As EventHandler, Mode As HandlerManagingMode) As Boolean

        Dim _iName As String = Component.GetType.Name

        Select Case _iName
            Case "InputButton"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputButton).Click, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputButton).Click, Handler
                End If


            Case "InputNumericBox"
                If Mode = HandlerManagingMode.Add Then
                    ' For numeric boxes, Add subscribes ChangeCommitted, while removal detaches
                    ' from both ValueChanged and ChangeCommitted. Removing a handler that is not
                    ' subscribed does nothing, so the extra removal is harmless.
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputNumericBox).ChangeCommitted, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputNumericBox).ValueChanged, Handler
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputNumericBox).ChangeCommitted, Handler


                End If


            Case "InputCheckBox"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputCheckBox).CheckedChanged, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputCheckBox).CheckedChanged, Handler
                End If

            Case "InputOption"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputOption).Click, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputOption).Click, Handler
                End If

            Case "InputTextBox"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputTextBox).TextChanged, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputTextBox).TextChanged, Handler
                End If

            Case "InputComboBox"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputComboBox).SelectedIndexChanged, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputComboBox).SelectedIndexChanged, Handler
                End If

            Case "InputRadioButton"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputRadioButton).CheckedChanged, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputRadioButton).CheckedChanged, Handler
                End If

            Case "InputTrackBar"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputTrackBar).ValueChanged, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputTrackBar).ValueChanged, Handler
                End If

            Case Else
                Return False

        End Select

        Return True

    End Function


#End Region

#Region " Enumeration "

    ''' <summary>
    ''' Adds one InputOptionForC1WithObject per dictionary key, pairing the key text with its
    ''' bitmap, in the dictionary's enumeration order, then selects the first entry if there is one.
    ''' </summary>
    Public Shared Sub FillComboBoxWithEnum(ComboBox As C1.Win.C1InputPanel.InputComboBox,
                                                     Dic As Dictionary(Of String, Bitmap))

        With ComboBox

            .Items.Clear()
            .DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList

            Dim str As String
            For Each str In Dic.Keys

                Dim ico As New InputOptionForC1WithObject(str, Dic(str))
                .Items.Add(ico)

            Next

            If ComboBox.Items.Count > 0 Then
                .SelectedItem = ComboBox.Items(0)
            End If


        End With

    End Sub

    ''' <summary>
    ''' Lists an enum's names as combo entries that carry the numeric value. The name text can be
    ''' converted first, and value 0 can be left out. The first remaining entry is selected.
    ''' </summary>
    Public Shared Sub FillComboBoxWithEnum(ComboBox As C1.Win.C1InputPanel.InputComboBox,
                                                     Enumeration As Type,
                                                Optional ConvertUnderscoreToSpace As Boolean = False,
                                                Optional ExcludeEnumValue0 As Boolean = False,
                                                Optional Convert_dot_ToComma As Boolean = False)


        'Wir nehmen Enumerationen in standard IN, das ist nur besser lesbar
        ' _bspw "4_48000" Andere sollten konvertiert werden

        With ComboBox

            .Items.Clear()
            .DropDownStyle = C1.Win.C1InputPanel.InputComboBoxStyle.DropDownList

            Dim strConverted As String = ""

            Dim E As String
            For Each E In Elribex.Foundation.Basics.EnumWrapper.GetNameList(Enumeration, False)

                Dim val As Integer = Elribex.Foundation.Basics.EnumWrapper.GetValueOfName(Enumeration, E)

                'Komma-Punkt: Bspw: 1_6 => 1,6
                'Convert_Dot bedeutet: NameValue von Enum Richtung Kultur konvertieren
                If Convert_dot_ToComma Then
                    ' The literal "dot" inside an enum name, case-sensitive, is replaced with the
                    ' current UI culture's currency decimal separator. Under a culture using a
                    ' comma, "Rate_1dot6" becomes "Rate_1,6", and with ConvertUnderscoreToSpace it
                    ' then becomes "Rate 1,6".
                    Dim SeparatorToBeReplaced As String = "dot"     'Wir haben "dot" irgendwo in Enum Name eingefügt 
                    Dim decSepFromLocale As String = System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.CurrencyDecimalSeparator
                    strConverted = Replace(E, SeparatorToBeReplaced, decSepFromLocale)
                Else
                    strConverted = E
                End If

                If ConvertUnderscoreToSpace Then
                    strConverted = Replace(strConverted, "_", " ")
                End If

                ' The value-0 filter tests the numeric value, not the name, so renaming does not
                ' affect which entry is skipped.
                If ExcludeEnumValue0 AndAlso val = 0 Then
                    'Do nothing  
                Else

                    ' The Integer value is attached to the entry, so the selection can be mapped
                    ' back to the enum without parsing the converted text.
                    Dim ico As New InputOptionForC1WithObject(strConverted, val)
                    .Items.Add(ico)


                End If


            Next

            If ComboBox.Items.Count > 0 Then
                .SelectedItem = ComboBox.Items(0)
            End If


        End With

    End Sub
#End Region

#Region "Manage DirectEventHandler"
    ''' <summary>
    ''' Like ManageHandlerForDirectValueChangedEvent, but it uses commit events for numeric, text
    ''' and combo boxes, so the handler fires when an edit is confirmed rather than on each change.
    ''' Check boxes and options use the same events in both functions. Buttons, radio buttons and
    ''' track bars are not handled here and return False.
    ''' </summary>
    Public Shared Function ManageHandlerForConfirmValueChangedEvent(ByVal Component As C1.Win.C1InputPanel.InputComponent,
                                                  ByVal Handler As EventHandler, Mode As HandlerManagingMode) As Boolean

        Dim _iName As String = Component.GetType.Name

        Select Case _iName


            Case "InputNumericBox"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputNumericBox).ChangeCommitted, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputNumericBox).ChangeCommitted, Handler
                End If


            Case "InputCheckBox"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputCheckBox).CheckedChanged, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputCheckBox).CheckedChanged, Handler
                End If

            Case "InputOption"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputOption).Click, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputOption).Click, Handler
                End If

            Case "InputTextBox"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputTextBox).ChangeCommitted, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputTextBox).ChangeCommitted, Handler
                End If

            Case "InputComboBox"
                If Mode = HandlerManagingMode.Add Then
                    AddHandler DirectCast(Component, C1.Win.C1InputPanel.InputComboBox).ChangeCommitted, Handler
                Else
                    RemoveHandler DirectCast(Component, C1.Win.C1InputPanel.InputComboBox).ChangeCommitted, Handler
                End If


            Case Else
                Return False

        End Select

        Return True

    End Function
#End Region


End Class
