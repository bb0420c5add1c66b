' Reads and writes string settings in the application's .NET configuration, using shared members
' only. GetSetting looks up a key in appSettings, or, at the User level, in a section named after
' the current user. It returns the key's text, a normalised boolean string, or a default when the
' key is absent. AddUpdateAppSettings writes the key to the executable's config file and refreshes
' the cache so that later reads see it.
Imports System.Configuration
Imports Elribex.Foundation.Basics.ApplicationSettings

Public MustInherit Class ApplicationSettings

    Public Enum ApplicationSettingLevel
        Machine
        User
    End Enum

    Public Enum ApplicationSettingValueType
        ReadAsString
        ReadAsBoolean
        ReadAsNumber
    End Enum

    Public Shared ReadOnly Property AppSettings() As Specialized.NameValueCollection
        Get
            Return ConfigurationManager.AppSettings
        End Get
    End Property

    Public Shared Function GetSetting(Key As String, Optional ValueType As ApplicationSettingValueType = ApplicationSettingValueType.ReadAsString, Optional Level As ApplicationSettingLevel = ApplicationSettingLevel.Machine, Optional ReturnNothingIfMissing As Boolean = False) As String

        Dim KeyNotFound As Boolean = True
        Dim Value As String = ""
        Try
            Dim section As Specialized.NameValueCollection = Nothing
            If Level = ApplicationSettingLevel.User Then

                ' If no section carries the user's name, the lookup falls back to the machine-wide
                ' appSettings.
                Dim u As Object = ConfigurationManager.GetSection(System.Environment.UserName)
                If u IsNot Nothing Then
                    section = CType(u, Specialized.NameValueCollection)
                Else
                    section = ConfigurationManager.AppSettings
                End If
            ElseIf Level = ApplicationSettingLevel.Machine Then
                section = ConfigurationManager.AppSettings
            End If
            ' Contains compares keys case-sensitively, so a key that differs only in case counts
            ' as missing; an empty section fails HasKeys.
            If section IsNot Nothing AndAlso section.HasKeys AndAlso section.AllKeys.Contains(Key) Then
                Value = section(Key)
                KeyNotFound = False
            Else
                KeyNotFound = True
            End If
        Catch u As ConfigurationErrorsException

        End Try
        ' A ConfigurationErrorsException leaves KeyNotFound True, so unreadable configuration
        ' yields the same defaults as a missing key.
        If KeyNotFound Then
            If ReturnNothingIfMissing Then
                Return Nothing
            End If
            Select Case ValueType
                Case ApplicationSettingValueType.ReadAsString
                    Return ""
                Case ApplicationSettingValueType.ReadAsNumber
                    Return "0"
                Case ApplicationSettingValueType.ReadAsBoolean
                    Return "0"
            End Select
        Else
            Select Case ValueType
                Case ApplicationSettingValueType.ReadAsString
                    Return Value
                Case ApplicationSettingValueType.ReadAsNumber
                    Return Value
                Case ApplicationSettingValueType.ReadAsBoolean
                    ' CBool accepts "true" or "false" in any case, and numeric text, so "1" gives
                    ' "True"; any other text throws, and nothing here catches it.
                    Return CBool(Value).ToString
            End Select
        End If

        ' Reached only when ValueType holds a value outside the three enum members.
        Return Nothing
    End Function

    Public Shared Function AddUpdateAppSettings(key As String, value As String) As Boolean
        Try
            Dim configFile = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
            Dim settings = configFile.AppSettings.Settings
            If IsNothing(settings(key)) Then
                settings.Add(key, value)
            Else
                settings(key).Value = value
            End If
            ' Modified mode saves only the changed entries; RefreshSection then drops the cached
            ' section so that ConfigurationManager.AppSettings rereads the file.
            configFile.Save(ConfigurationSaveMode.Modified)
            ConfigurationManager.RefreshSection(configFile.AppSettings.SectionInformation.Name)
            Return True
        Catch e As ConfigurationErrorsException
            Return False
        End Try
    End Function

    Protected Sub New()

    End Sub

End Class
