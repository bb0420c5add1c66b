Imports Elribex.Foundation.Basics.Help

Namespace Elribex.Foundation.Controls
''' <summary>
''' Shared helpers only. The help topic key is always the full type name of the control or form.
''' </summary>
Public MustInherit Class HelpProcessor

    ''' <summary>
    ''' generates internally from the Type of the  Control a name for the contexsenstive help
    ''' and tries to load this help  
    ''' </summary>
    ''' <param name="Control">a Control </param>
    ''' <param name="GenerateHelpSupport">1true if the Programmer should be supported when if a unspecified help-topic is requested</param>
    ''' <returns>True, when a help topic could be found </returns>
    ''' <remarks>a ElribexHelpException contains the exception if an error has occured</remarks>
    Public Shared Function ProcessHelpOnControl(ByVal Control As System.Windows.Forms.Control, Optional ByVal GenerateHelpSupport As Boolean = False) As Boolean

        If Not Control Is Nothing Then
            ' Every instance of the same control type shares one help topic.
            Return Elribex.Foundation.Basics.Help.TryShowHelp(Control.GetType().FullName, GenerateHelpSupport)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' generates internally from the Type of the  form a name for the contexsenstive help
    ''' and tries to load this help  
    ''' </summary>
    ''' <param name="Form">a Form </param>
    ''' <param name="GenerateHelpSupport">true if the Programmer should be supported when if a unspecified help-topic is requested</param>
    ''' <returns>True, when a help topic could be found </returns>
    ''' <remarks>a ElribexHelpException contains the exception if an error has occured</remarks>
    Public Shared Function ProcessHelpOnForm(ByVal Form As System.Windows.Forms.Form, Optional ByVal GenerateHelpSupport As Boolean = False) As Boolean

        If Not Form Is Nothing Then
            Return Elribex.Foundation.Basics.Help.TryShowHelp(Form.GetType().FullName, GenerateHelpSupport)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Tries to load the Help on the    activated Control of this Form.
    ''' </summary>
    ''' <param name="Form">a Form</param>
    ''' <param name="GenerateHelpSupport">true if the Programmer should be supported when if a unspecified help-topic is requested</param>
    ''' <returns>True, when a help topic could be found </returns>
    ''' <remarks>a ElribexHelpException contains the exception if an error has occured</remarks>
    ''' <example> This sample shows how to Use the Key  <c> Key_F1</c> in a Form to call the help on a Control
    '''  Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    '''      If e.KeyCode = Keys.F1 Then
    '''         ProcessHelpOnActiveControl(Me, True)
    '''      End If           
    '''      MyBase.OnKeyDown(e)
    ''' End Sub
    ''' </example>
    Public Shared Function ProcessHelpOnActiveControl(ByVal Form As System.Windows.Forms.Form, Optional ByVal GenerateHelpSupport As Boolean = False) As Boolean

        If Not Form Is Nothing Then

            If Form.ActiveControl IsNot Nothing Then
                Return ProcessHelpOnControl(Form.ActiveControl, GenerateHelpSupport)
            Else
                ' Without a focused control, the form's help is shown, and GenerateHelpSupport is
                ' always passed as False.
                Return ProcessHelpOnForm(Form, False)
            End If

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Tries to load the Help on the    activated ElribexControl of this Form.
    ''' </summary>    
    ''' <returns>True, when a help topic could be found </returns>
    ''' <remarks>a ElribexHelpException contains the exception if an error has occured</remarks>
    ''' <example> This sample shows how to Use the Key  <c> Key_F1</c> in a Form to call the help on a Control
    '''  Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    '''      If e.KeyCode = Keys.F1 Then
    '''         ProcessHelpOnActiveElribexControl(Me, True)
    '''      End If           
    '''      MyBase.OnKeyDown(e)
    ''' End Sub
    ''' </example>
    Public Shared Function ProcessHelpOnActiveElribexControl(ByVal Form As System.Windows.Forms.Form, Optional ByVal GenerateHelpSupport As Boolean = False) As Boolean

        Dim Ergebnis As Boolean = False

        If Not Form Is Nothing Then
            ' Compared against the first 8 characters of the lower-cased type full name, so the
            ' match ignores case.
            Dim ElribexControlNameParts As String = "elribex."
            Dim MyControl As System.Windows.Forms.Control = Form.ActiveControl
            ' Walks up from the focused control through its parents until a type whose name starts
            ' with the prefix is found. That control's help is shown.
            Do
                ' The walk ends with form help when the parents run out or a control of the same
                ' type as the form is reached. This test runs before the prefix test, so the form
                ' itself never takes the control branch.
                If IsNothing(MyControl) OrElse Form.GetType().FullName = MyControl.GetType.FullName Then
                    Ergebnis = ProcessHelpOnForm(Form, GenerateHelpSupport)
                    Exit Do
                End If
                If LCase(Left(MyControl.GetType.FullName, Len(ElribexControlNameParts))) <> ElribexControlNameParts Then
                    MyControl = MyControl.Parent
                Else
                    Ergebnis = ProcessHelpOnControl(MyControl, GenerateHelpSupport)
                    Exit Do
                End If
            Loop
        End If
        ' False when Form is Nothing.
        Return Ergebnis

    End Function

End Class
End Namespace
