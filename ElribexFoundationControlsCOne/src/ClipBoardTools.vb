''' <summary>Klasse mit Hilfsfunktionen für die Zwischenablage.</summary>
Public MustInherit Class ClipBoardTools
    ''' <summary>Funktion holt Daten aus der Zwischenablage und versucht daraus eine GUID zu erzeugen.
    ''' Wenn das nicht klappt ergibt sich eine leere GUID.  
    ''' </summary>
    Public Shared Function GetClipboardDataAsGuid() As Guid
        Dim guidClipboard As Guid
        ' Clipboard.GetText needs an STA thread. Empty or non-GUID clipboard text gives Guid.Empty
        ' instead of an exception.
        If Not Guid.TryParse(Clipboard.GetText, guidClipboard) Then
            guidClipboard = Guid.Empty
        End If
        Return guidClipboard
    End Function
End Class
