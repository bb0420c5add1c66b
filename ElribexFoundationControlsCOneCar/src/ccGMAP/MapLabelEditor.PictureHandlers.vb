' Handles the picture-related inputs of the label editor: the outline width and colour through
' modal editor dialogs, the outline toggle, the aspect-ratio toggle, and resets of size, rotation
' and shift. Each handler writes a form property and then calls RefreshControls so the controls
' show the new values. The editor dialogs are created on first use and kept in fields for later
' clicks.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics
Imports Elribex.Foundation.Cartographics.MapLabeling
Imports Elribex.Foundation.Controls.COne.Editors
Imports Elribex.Foundation.Geometry
Imports C1.Win
Namespace ccGMAP
Partial Public Class MapLabelEditor
    Inherits ccBaseRibbonForm

    Public Delegate Sub LabelChangedEventHandler()

#Region "Private Fielder und Properties: Bildbeschriftung"

#End Region

#Region "Private Fields: Kontrollen"

#End Region

#Region "Event Handlers: Bildbeschriftung"

    Private Sub inpbutPictureOutlineWidth_Click(ByVal sender As Object,
                                                ByVal e As EventArgs) Handles inpbutPictureOutlineWidth.Click

        Dim _Selection As DrawingLineWidth = Nothing
        If LineWidthEditor Is Nothing Then
            ' The dialog is built once, and its selection is set again below on every click.
            LineWidthEditor = New LineWidthEditor(_Selection, "Liniendicke")
        End If

        ' Finds the enum member whose name holds the stored width number. If none matches,
        ' _Selection stays at the enum's zero value.
        For Each _idx As Integer In EnumWrapper.IndexArray(GetType(DrawingLineWidth))
            If PictureOutlineWidth = EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), _idx) Then
                _Selection = CType(_idx, DrawingLineWidth)
                Exit For
            End If
        Next

        LineWidthEditor.SelectedItem = _Selection

        If DialogResult.OK = LineWidthEditor.ShowDialog() Then
            ' Turns the chosen enum member back into the integer in its name, the same mapping
            ' used for the lookup above.
            PictureOutlineWidth = EnumWrapper.GetIntegerNumberInName(GetType(DrawingLineWidth), CInt(LineWidthEditor.SelectedItem))
            RefreshControls()
        End If

    End Sub

    Private Sub inpbutPictureOutlineColor_Click(ByVal sender As Object,
                                                ByVal e As EventArgs) Handles inpbutPictureOutlineColor.Click

        If ColorEditor Is Nothing Then
            ColorEditor = New KnownColorEditor(Nothing, String.Empty, True)
        End If
        ' Title and colour are set on every open because the dialog instance is reused from the
        ' field.
        ColorEditor.Text = "Farbe der Bildumrandung"
        ColorEditor.Color = PictureOutlineColor

        If DialogResult.OK = ColorEditor.ShowDialog() Then
            PictureOutlineColor = ColorEditor.Color
            RefreshControls()
        End If

    End Sub

    Private Sub inpchkPictureDoOutline_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles inpchkPictureDoOutline.CheckedChanged
        ' While InternalCall is set, check changes made by code are not written back into
        ' PictureDoOutline or refreshed again.
        If Not InternalCall Then
            PictureDoOutline = inpchkPictureDoOutline.Checked
            RefreshControls()
        End If

    End Sub

    Private Sub inpbutPictureKeepRatio_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutPictureKeepRatio.Click

        ' Only flips the checkbox; any further effect runs in that checkbox's own handler.
        inpchkPictureKeepRatio.Checked = Not inpchkPictureKeepRatio.Checked

    End Sub

    Private Sub inpbutPictureResetSize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutPictureResetSize.Click

        ' An empty original size means no bitmap size is known, so the current size is left
        ' unchanged.
        If Not Label.Rendering.PictureBMPOrigSize.IsEmpty Then

            PictureSizeX = Label.Rendering.PictureBMPOrigSize.Width
            PictureSizeY = Label.Rendering.PictureBMPOrigSize.Height

            RefreshControls()

        End If

    End Sub

    Private Sub inpbutPictureResetRotation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutPictureResetRotation.Click

        PictureRotation = 0
        RefreshControls()

    End Sub

    Private Sub inpbutPictureResetShift_Click(ByVal sender As Object, ByVal e As EventArgs) Handles inpbutPictureResetShift.Click

        PictureShiftX = 0
        PictureShiftY = 0
        RefreshControls()

    End Sub

#End Region

#Region "Event Handlers: Label"

    ''' <summary>
    ''' Header click and both double-clicks share this handler, and each one flips the view.
    ''' </summary>
    Private Sub ChangeView(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panSymbol.HeaderClick, conSymbol.DoubleClick, inppanSymbol.DoubleClick

        PropertyTabView = Not PropertyTabView

    End Sub

#End Region

End Class
End Namespace
