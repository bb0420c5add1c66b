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
        If UuidCreateSequential(id) <> 0 Then id = Guid.NewGuid
    End Sub

#End Region

End Module
