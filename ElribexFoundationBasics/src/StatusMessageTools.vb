''' <summary>
''' Diese Klasse enthält Methoden um die Verwendung der StatusMessage Klasse zu vereinfachen
''' </summary>
''' <remarks></remarks>
Public Class StatusMessageTools

    ''' <summary>
    ''' Gibt eine aktive Error Statusmessage zurück oder Nothing!
    ''' </summary>
    ''' <param name="StatusMessages"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetActiveErrorObject(ByVal StatusMessages As IEnumerable(Of StatusMessage)) As StatusMessage
        ' Count may enumerate the whole sequence. The first valid error message in enumeration
        ' order is returned.
        If StatusMessages Is Nothing OrElse StatusMessages.Count = 0 Then Return Nothing

        ' This locks the collection instance itself, which only excludes code that locks the same
        ' object.
        SyncLock StatusMessages
            For Each Message As StatusMessage In StatusMessages
                If Not Message.InValid AndAlso Message.Icon = StatusMessageIcon.Error Then Return Message
            Next
        End SyncLock

        Return Nothing


    End Function

    ''' <summary>
    ''' Gibt ein Error Stackobjekt mit Inhalten zurück, leeren Stack bei keinem Fehler!
    ''' </summary>
    ''' <param name="StatusMessages"></param>
    ''' <param name="History">Übergibt an den neuen Stack den aktiven ErrorStack und kopiert diesen in den Neuen weiter, weil beim Lesen des Stacks derselbe entleert wird.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetErrorStack(ByVal StatusMessages As IEnumerable(Of StatusMessage), Optional ByVal History As Stack(Of StatusMessage) = Nothing) As Stack(Of StatusMessage)


        ' The result is always a new stack, never Nothing, even when the input is Nothing.
        GetErrorStack = New Stack(Of StatusMessage) 'auf jeden Fall neuen leeren Stack zurückgeben, falls kein Fehler mehr vorhanden ist

        If StatusMessages Is Nothing Then Exit Function 'Wenn keine Messagebox vorhanden, dann leer oder History

        If StatusMessages.Count = 0 Then
            If History Is Nothing OrElse History.Count = 0 Then Exit Function
            GoTo MoveHistory 'zum Verschieben von History nach Neu
        End If

        SyncLock StatusMessages
            ' Messages are pushed in enumeration order, so the last matching message ends on top.
            For Each Message As StatusMessage In From m In StatusMessages Where m.InValid = False AndAlso m.Icon = StatusMessageIcon.Error
                GetErrorStack.Push(Message)
            Next
        End SyncLock

        If GetErrorStack.Count = 0 AndAlso (History Is Nothing OrElse History.Count = 0) Then Exit Function
        If History Is Nothing Then Exit Function

MoveHistory:
        ' Enumerating a Stack goes from top to bottom, so History is copied reversed and above the
        ' current errors. History A over B ends as B, then A, then the current errors. History
        ' entries are not filtered again.
        For Each Message In History
            GetErrorStack.Push(Message)
        Next


    End Function

End Class
