Imports System.Diagnostics

''' <summary>
''' This used for the designated stopping of the methods or the system. This command denotes by and at the end of the system. 
''' </summary>
''' <remarks>In the method in which the ForcedException comes, the throw parameter need to be used. As for instance" Throw ForcedException("Some navigational Exception")   </remarks>
Public Module ExceptionThrower

    ''' <summary>
    ''' a reporting methods in order to encounter the stop of the method, and the locating the position in debug mode -System. Diagnostics -Debug Print.
    ''' </summary>
    ''' <param name="text">The text has to be unique for exceptional error. And it will be use as keyword in order to be found in the system. The system using the keyword only to know, where the failure has occurred.   It will be thrown as exception.Message in debug mode.</param>
    ''' <returns>The exception needs to be returned and the throw parameter will be raised.  It has to use in the method, e.g. Throw ForcedException(text).</returns>
    Function ForcedException(text As String) As Exception
        ' Frame 0 is this function and frame 1 is its caller. File name and line are only filled
        ' in when symbol files are available; otherwise they are empty and 0.
        Dim st As New StackTrace(True)
        text &= " file: " & st.GetFrame(1).GetFileName() & " line: " & st.GetFrame(1).GetFileLineNumber()
        ' Debug.Print is only compiled into builds that define DEBUG.
        Debug.Print(text)
        ' The exception is returned, not thrown, so the stack trace starts at the caller's Throw.
        Return New Exception(text)
    End Function
End Module
