' Label that can act as a clickable link. Setting LinkType to anything but None gives it a hand
' cursor and a single border while the mouse is over it. Every click raises DoLink with the
' current LinkType and the Link object for the handler to act on.
Option Strict On

Imports System.Windows.Forms


Public Class HtmlLabel
    Inherits C1.Win.C1SuperTooltip.C1SuperLabel

    ''' <summary>
    ''' Defaults to None, so a new label behaves as plain text until LinkType is set.
    ''' </summary>
    Private _LinkType As IntroControlLinkType = IntroControlLinkType.None

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.AutoSize = True
    End Sub

    Public Property LinkType() As IntroControlLinkType
        Get
            Return _LinkType
        End Get
        Set(ByVal Value As IntroControlLinkType)

            _LinkType = Value

            Select Case _LinkType
                Case IntroControlLinkType.None

                    Me.Cursor = Cursors.Default

                Case Else

                    Me.Cursor = Cursors.Hand

            End Select

        End Set
    End Property

    Public Link As Object = Nothing ' optionaler zusatzlicher Text oder Daten, um z.B. EMail-Empfaenger zu definieren 

    Public Event DoLink(ByVal LinkType As IntroControlLinkType, ByVal LinkTo As Object)

    Private Sub HtmlLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click

        ' Raised on every click, even when LinkType is None, so handlers must check the type
        ' themselves.
        RaiseEvent DoLink(_LinkType, Link)

    End Sub

    Private Sub HtmlLabel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave

        Select Case _LinkType
            Case IntroControlLinkType.None
            Case Else
                Me.BorderStyle = BorderStyle.None
        End Select

    End Sub

    Private Sub HtmlLabel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter

        Select Case _LinkType
            Case IntroControlLinkType.None
            Case Else
                Me.BorderStyle = BorderStyle.FixedSingle
        End Select

    End Sub

End Class
