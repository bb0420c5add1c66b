' Keeps a fixed catalogue of Editor entries in shared state, built on first use by any shared
' member and rebuilt whenever an instance is constructed. Each entry is stored twice: in a
' dictionary by Key and in a list in insertion order.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Namespace Editors

    Public Class EditorList

#Region "Member "

        ''' <summary>
        ''' Nothing means "not built yet"; accessors test only this field, so both fields must be
        ''' assigned together.
        ''' </summary>
        Private Shared _Editors As Dictionary(Of Integer, Editor) = Nothing
        Private Shared _EditorsList As List(Of Editor) = Nothing

#End Region

#Region "Properties"

        Public Shared ReadOnly Property EditorCount As Integer
            Get
                If _Editors Is Nothing Then CompileEditorList()
                Return _Editors.Count
            End Get
        End Property

#End Region


        ''' <summary>
        ''' Replaces both shared collections, so lists handed out earlier no longer reflect the
        ''' catalogue.
        ''' </summary>
        Public Sub New()
            CompileEditorList()
        End Sub

        ''' <summary>
        ''' Returns the live shared list, so a caller's changes affect later lookups.
        ''' </summary>
        Public Shared Function GetEditorList() As List(Of Editor)
            If _Editors Is Nothing Then CompileEditorList()
            Return _EditorsList
        End Function

        Public Shared Function GetEditorReadOnlyList() As ReadOnlyCollection(Of Editor)
            If _Editors Is Nothing Then CompileEditorList()
            Return New ReadOnlyCollection(Of Editor)(_EditorsList)
        End Function

        Public Shared Function GetEditorList(Name As String) As Editor
            If _Editors Is Nothing Then CompileEditorList()
            For Each i As Editor In _EditorsList
                ' Upper-casing both sides makes the match case-insensitive: "directivityeditor"
                ' finds "DirectivityEditor". The first match wins, and no match returns Nothing.
                If UCase(i.EditorName) = UCase(Name) Then
                    Return i
                End If
            Next
            Return Nothing
        End Function

        Private Shared Sub CompileEditorList()

            _Editors = New Dictionary(Of Integer, Editor)
            _EditorsList = New List(Of Editor)

            Dim EditorEntry As New Editor
            With EditorEntry
                .Key = 0
                .EditorName = "DirectivityEditor"
                .Description = "Editor zur Anzeige und Bearbeitung von Richtchrakteristiken"
                .Icon = Nothing
                .IntroBMP = Nothing
                _Editors.Add(.Key, EditorEntry)
                _EditorsList.Add(EditorEntry)
            End With


        End Sub


    End Class

End Namespace
