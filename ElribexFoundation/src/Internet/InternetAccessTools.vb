Option Strict On
Option Explicit On

Namespace Internet

    Public Class InternetAccessTools
        ''' <summary>
        ''' True when any network interface other than loopback or tunnel is up.
        ''' </summary>
        Public Shared Function CheckForInternetConnection() As Boolean
            Return Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
        End Function
    End Class
End Namespace
