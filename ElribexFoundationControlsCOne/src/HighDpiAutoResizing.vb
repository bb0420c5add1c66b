Imports System.Collections.Specialized
Imports System.Configuration

''' <summary>
''' Reads the switch "EnableWindowsFormsHighDpiAutoResizing" of the application's configuration
''' section "System.Windows.Forms.ApplicationConfigurationSection" (app.config).
''' </summary>
Public Class HighDpiAutoResizing

    ''' <summary>
    ''' The configuration is read anew on every get.
    ''' </summary>
    Public Shared ReadOnly Property IsHighDPIAutoResizingFlagSet As Boolean
        Get
            Dim Section As NameValueCollection = Nothing
            Try
                ' TryCast gives Nothing when the section is absent or is not a
                ' NameValueCollection.
                Section = TryCast(ConfigurationManager.GetSection("System.Windows.Forms.ApplicationConfigurationSection"), NameValueCollection)
            Catch ex As ConfigurationErrorsException
                ' A malformed configuration file counts as the switch being off.
                Return False
            End Try
            If Section Is Nothing Then Return False
            ' Case is ignored, so "True" counts; a missing key gives Nothing and so False.
            Return String.Equals(Section("EnableWindowsFormsHighDpiAutoResizing"), "true", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

End Class
