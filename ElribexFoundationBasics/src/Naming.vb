Imports System.ComponentModel.DataAnnotations

''' <summary>
''' This class advises a standard implementation for a full set of name, description and remark with validity rules.
''' Notice: It can not be inhereted from the base class % _Common.item % because every instance of the
''' class library gets also its basic configuration parameters included, but not othe kind of classes 
''' like here in the name-description-remark class.
''' If you want include this in a class for an instance you can inhere from the base class % _Common.item %, but you have
''' to include the parameters read from the basic configuration file.
''' </summary>
''' <remarks>
''' The class using the name-description-remark set should implement its ToString function as follows:
''' Override Function ToString() As String
'''    Return NDR.name
''' End Function    
''' for other definition of an entry label you need to write a special function in the using class.
''' </remarks>
Public Class Naming
    Implements ILabel

    ''' <summary>
    ''' The fields start as empty strings, so the properties return "" and not Nothing until they
    ''' are set otherwise.
    ''' </summary>
    Private _Name As String = ""
    ''' <summary>
    ''' The setter does not check length. The attribute only takes effect when the object is checked
    ''' by a DataAnnotations validator.
    ''' </summary>
    <NameLength()> Public Property Name As String Implements ILabel.Name
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Private _Description As String = ""
    <DescriptionLength()> Public Property Description As String Implements ILabel.Description
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Private _Remark As String = ""
    Public Property Remark As String Implements ILabel.Remark
        Get
            Return _Remark
        End Get
        Set(ByVal value As String)
            _Remark = value
        End Set
    End Property

    ''' <summary>
    ''' Label, and with it ToString, always equals Name.
    ''' </summary>
    Public ReadOnly Property Label As String
        Get
            Return _Name
        End Get
    End Property

    Public Overrides Function ToString() As String Implements ILabel.ToString
        Return Label
    End Function
End Class
