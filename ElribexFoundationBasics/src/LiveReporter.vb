' Relays progress and status reports from working code to whatever display the caller wires up.
' Each public method passes its arguments unchanged to the matching public delegate field. When
' that field is Nothing the method does nothing, so code can report without knowing whether
' anything listens. The delegates run synchronously inside the reporting call, on the caller's
' thread, and nothing is stored between calls.
Imports System.Drawing

Public Class LiveReporter

#Region "Eigenschaften"

    ''' <summary>
    ''' Balken, 
    ''' </summary>
    Public ActionProgress As Action(Of String, Integer, Integer, Integer, Integer, Integer) = Nothing

    ''' <summary>
    ''' Balken, 
    ''' </summary>
    Public ActionReady As Action = Nothing

    ''' <summary>
    ''' Balken, 
    ''' </summary>
    Public ActionBusy As Action(Of String) = Nothing

    ''' <summary>
    ''' Primäre Auskunft, für den Haupttext
    ''' </summary>
    Public ActionMainStatus As Action(Of String, Image, Boolean) = Nothing

    ''' <summary>
    ''' Sekundäre Auskunft, rechte Bildunterschrift
    ''' </summary>
    Public ActionSubStatusRight As Action(Of String, Image, Boolean) = Nothing

    ''' <summary>
    ''' Sekundäre Auskunft, linke Bildunterschrift
    ''' </summary>
    Public ActionSubStatusLeft As Action(Of String, Image, Boolean) = Nothing

#End Region

#Region "Methoden"

    ''' <summary>
    ''' ProgressLevel defaults to 1 and ShowIntervall to 0; both are only passed through, and their
    ''' meaning lies with the handler.
    ''' </summary>
    Public Sub Progress(Text As String,
                        BarValue As Integer,
                        BarMin As Integer,
                        BarMax As Integer,
                        Optional ProgressLevel As Integer = 1,
                        Optional ShowIntervall As Integer = 0)
        If ActionProgress IsNot Nothing Then ActionProgress.Invoke(Text, BarValue, BarMin, BarMax, ProgressLevel, ShowIntervall)
    End Sub


    ''' <summary>
    ''' Takes no arguments and sends nothing to the handler.
    ''' </summary>
    Public Sub Ready()
        If ActionReady IsNot Nothing Then ActionReady.Invoke()
    End Sub

    ''' <summary>
    ''' The context text goes to ActionBusy unchanged.
    ''' </summary>
    Public Sub Busy(DoingWhatContext As String)
        If ActionBusy IsNot Nothing Then ActionBusy.Invoke(DoingWhatContext)
    End Sub

    ''' <summary>
    ''' KeepImage defaults to False and, like Image, is left for the handler to interpret.
    ''' </summary>
    Public Sub MainStatus(Text As String, Image As Image, Optional KeepImage As Boolean = False)
        If ActionMainStatus IsNot Nothing Then ActionMainStatus.Invoke(Text, Image, KeepImage)
    End Sub

    Public Sub SubStatusLeft(Text As String, Image As Image, Optional KeepImage As Boolean = False)
        If ActionSubStatusLeft IsNot Nothing Then ActionSubStatusLeft.Invoke(Text, Image, KeepImage)
    End Sub

    Public Sub SubStatusRight(Text As String, Image As Image, Optional KeepImage As Boolean = False)
        If ActionSubStatusRight IsNot Nothing Then ActionSubStatusRight.Invoke(Text, Image, KeepImage)
    End Sub

#End Region
End Class
