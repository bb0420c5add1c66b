''' <summary>
''' Extensions for the Guid class
''' </summary>
''' <remarks></remarks>
Public Module GuidExtension

#Region "Win32 based GUID generators"


    Private Declare Auto Function UuidCreateSequential Lib "rpcrt4.dll" (ByRef Guid As Guid) As Integer

    ''' <summary>
    ''' Creates a new temporally sequential GUID
    ''' Wrapper to the win32 function UuidCreateSequential
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' https://blogs.msdn.microsoft.com/oldnewthing/20080627-00/?p=21823
    ''' </remarks>
    Public Sub NewSequentialGUID(ByRef id As Guid)
        Try
            If UuidCreateSequential(id) <> 0 Then id = Guid.NewGuid
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            ' rpcrt4 exists on Windows only; elsewhere a random GUID is taken as on failure.
            id = Guid.NewGuid
        End Try
    End Sub

#End Region

End Module
