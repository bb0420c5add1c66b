' Holds the descriptive data for one editor: a display name, a description, an integer key, an
' icon and an intro image. Each value sits in a private field behind a plain get/set property with
' no validation. Defaults are an empty name, a placeholder description, key 0 and no images.
Imports System.ComponentModel
Imports Elribex.Foundation.Drawing

Namespace Editors

    Public Class Editor
        Private _EditorName As String = ""
        Private _Icon As Bitmap = Nothing
        Private _IntroBMP As Bitmap = Nothing
        ''' <summary>
        ''' The description starts with placeholder text, while the name starts empty.
        ''' </summary>
        Private _Description As String = "Beschreibung"
        Private _Key As Integer = 0


#Region "Standard Properties"

        Public Property IntroBMP As Bitmap
            Get
                Return _IntroBMP
            End Get
            Set(value As Bitmap)
                _IntroBMP = value
            End Set
        End Property

        Public Property Icon As Bitmap
            Get
                Return _Icon
            End Get
            Set(value As Bitmap)
                _Icon = value
            End Set
        End Property

        ''' <summary>
        ''' EditorList uses this value as its dictionary key, so two entries added there with the
        ''' same Key make Dictionary.Add throw.
        ''' </summary>
        Public Property Key As Integer
            Get
                Return _Key
            End Get
            Set(value As Integer)
                _Key = value
            End Set
        End Property

        Public Property EditorName As String
            Get
                Return _EditorName
            End Get
            Set(value As String)
                _EditorName = value
            End Set
        End Property

        Public Property Description As String
            Get
                Return _Description
            End Get
            Set(value As String)
                _Description = value
            End Set
        End Property

#End Region


    End Class

End Namespace
