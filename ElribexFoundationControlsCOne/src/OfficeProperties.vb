''' <summary>
''' Loads document metadata such as authors, title, categories, keywords and version from a file
''' into public properties through the Windows API Code Pack shell property system, and can write
''' those values back. The stored path is the only state shared by reading and writing: the
''' constructor sets it and reads at once, so callers edit the properties and then call
''' WriteFileProperties on the same file. While reading, an empty company, missing authors and an
''' empty version are replaced with defaults. Both methods report failure by returning False rather
''' than throwing.
''' </summary>
Public Class OfficeProperties
    ''' <summary>
    ''' Set only by the constructor; both methods reopen the shell file from this path on every
    ''' call.
    ''' </summary>
    Dim Filename As String = ""
    Public Property Version As String = ""
    ''' <summary>
    ''' Has no initializer, unlike the string properties, so it stays Nothing until a read assigns
    ''' it.
    ''' </summary>
    Public Property Authors As String()
    Public Property Categories As String() = Nothing
    Public Property Comments As String = ""
    Public Property ContentStatus As String = ""
    Public Property ApplicationName As String = ""
    Public Property Keywords As String() = Nothing
    Public Property Title As String = ""
    Public Property Subject As String = ""
    Public Property Company As String = ""
    Public Property Language As String = ""
    Public Property Manager As String = ""


    ''' <summary>
    ''' The Boolean from ReadProperties is discarded, so a caller cannot tell from construction
    ''' alone whether the read succeeded.
    ''' </summary>
    Public Sub New(ByVal Filename As String)
        Me.Filename = Filename
        ReadProperties()
    End Sub
    ''' <summary>
    ''' Reads the defined office properties into the assignable properties
    ''' </summary>
    ''' <returns>boolean</returns>
    Public Function ReadProperties() As Boolean
        ' Becomes True only after every property and default has been assigned; an exception
        ' part-way leaves earlier properties set and later ones unchanged.
        ReadProperties = False

        Try
            ' The Using block disposes the shell file on both normal exit and exception.
            Using l_Item As Microsoft.WindowsAPICodePack.Shell.ShellFile = Microsoft.WindowsAPICodePack.Shell.ShellFile.FromFilePath(Filename)

            Authors = l_Item.Properties.System.Author.Value

            ApplicationName = l_Item.Properties.System.ApplicationName.Value
            Title = l_Item.Properties.System.Title.Value
            Company = l_Item.Properties.System.Company.Value

            Categories = l_Item.Properties.System.Category.Value
            Comments = l_Item.Properties.System.Comment.Value
            Company = l_Item.Properties.System.Company.Value
            ContentStatus = l_Item.Properties.System.ContentStatus.Value
            Keywords = l_Item.Properties.System.Keywords.Value
            Subject = l_Item.Properties.System.Subject.Value
            Language = l_Item.Properties.System.Language.Value

            Version = CStr(l_Item.Properties.System.Document.Version.Value)

            Manager = l_Item.Properties.System.Document.Manager.Value

            ' An empty or missing company becomes a fixed company name, which WriteFileProperties
            ' will then write into the file.
            If Company = "" Then
                Company = "Northwind Advisory"
            End If

            ' Only Nothing triggers this default; an empty array read from the file is kept as is.
            If Authors Is Nothing Then
                ' The default is a one-element array holding the current Windows user name.
                Authors = {Environment.UserName}
            End If

            ' VB string "=" treats Nothing as equal to "", so a missing and an empty value
            ' both get a default. A file without a document version gets the running CLR
            ' version.
            If Version = "" Then
                Version = Environment.Version.ToString
            End If

            ReadProperties = True
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each value is assigned twice: first through the Value setters, then through a property
    ''' writer. Version is never set through a Value setter; it goes only through the writer, to two
    ''' keys. Returns True only if no step throws.
    ''' </summary>
    Public Function WriteFileProperties() As Boolean
        WriteFileProperties = False

        ' Declared outside the Try so the cleanup after End Try can reach them whether or not an
        ' exception occurred.
        Dim l_PropertyWriter As Microsoft.WindowsAPICodePack.Shell.PropertySystem.ShellPropertyWriter = Nothing
        Dim l_Item As Microsoft.WindowsAPICodePack.Shell.ShellFile = Nothing

        Try
            l_Item = Microsoft.WindowsAPICodePack.Shell.ShellFile.FromFilePath(Filename)

            l_Item.Properties.System.Author.Value = Authors

            l_Item.Properties.System.ApplicationName.Value = ApplicationName
            l_Item.Properties.System.Title.Value = Title
            l_Item.Properties.System.Company.Value = Company

            l_Item.Properties.System.Category.Value = Categories
            l_Item.Properties.System.Comment.Value = Comments
            l_Item.Properties.System.ContentStatus.Value = ContentStatus
            l_Item.Properties.System.Keywords.Value = Keywords
            l_Item.Properties.System.Subject.Value = Subject
            l_Item.Properties.System.Language.Value = Language

            l_Item.Properties.System.Document.Manager.Value = Manager

            ' The writer is obtained after all Value assignments, so it runs second for each
            ' property.
            l_PropertyWriter = l_Item.Properties.GetPropertyWriter
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Author, Authors)
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.ApplicationName, ApplicationName)
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Title, Title)
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Company, Company)

            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Category, Categories)
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Comment, Comments)
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.ContentStatus, ContentStatus)
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Keywords, Keywords)
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Subject, Subject)
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Language, Language)

            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Document.Manager, Manager)

            ' One Version string fills both FileVersion and the document version.
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.FileVersion, Version)
            l_PropertyWriter.WriteProperty(Microsoft.WindowsAPICodePack.Shell.PropertySystem.SystemProperties.System.Document.Version, Version)

            WriteFileProperties = True
        Catch ex As Exception
            ' Writes issued before the exception are not undone here, so the file can hold some
            ' new values and some old ones.
            WriteFileProperties = False
        End Try

        ' Runs on both paths because the Catch swallows the exception; the writer is closed before
        ' the shell file is disposed.
        If l_PropertyWriter IsNot Nothing Then
            l_PropertyWriter.Close()
        End If
        If l_Item IsNot Nothing Then
            l_Item.Dispose()
        End If
    End Function
End Class
