' Holds how one data layer set is shown, namely its identifier, folder, colour, opacity, drawing
' order and visibility, as settable properties behind IDataLayerSetViewSettings.
Imports Elribex.Foundation.SessionSettings
Imports Elribex.Foundation.Drawing.PcMap
Imports Elribex.Foundation.Drawing

Public Class DataLayerSetViewSettings
    Implements IDataLayerSetViewSettings

    Public Property ID As Guid Implements IDataLayerSetViewSettings.ID
    Public Property Color As Integer Implements IDataLayerSetViewSettings.Color
    Public Property Opacity As Double Implements IDataLayerSetViewSettings.Opacity
    Public Property Order As Integer Implements IDataLayerSetViewSettings.Order
    Public Property UseOriginalColor As Boolean Implements IDataLayerSetViewSettings.UseOriginalColor
    Public Property Visible As Boolean Implements IDataLayerSetViewSettings.Visible
    Public Property FolderName As String Implements IDataLayerSetViewSettings.FolderName

    Public Sub New(lsID As Guid?, folderName As String, opacity As Double, order As Integer, visible As Boolean, Optional color As Integer = &H16A085, Optional useOriginalColor As Boolean = False)
        ' Every condition must hold or ArgumentException is thrown: an ID value, a non-empty
        ' folder name, an opacity from 0 to 1 inclusive and a non-negative order. For example,
        ' opacity 1.5 or order -1 is rejected.
        If lsID.HasValue And Not String.IsNullOrEmpty(folderName) And opacity >= 0 And opacity <= 1 And order >= 0 Then
            Me.ID = lsID.Value
            Me.FolderName = folderName
            Me.Color = color
            Me.Opacity = opacity
            Me.Visible = visible
            Me.UseOriginalColor = useOriginalColor
            Me.Order = order
        Else
            Throw New ArgumentException
        End If
    End Sub
    ''' <summary>
    ''' Leaves every property at its type default, without the checks of the other constructor.
    ''' </summary>
    Public Sub New()

    End Sub
End Class
