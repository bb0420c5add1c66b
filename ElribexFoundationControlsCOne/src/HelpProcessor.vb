Option Strict On


Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Media.WAV


''' <summary>
''' Holds only shared members; MustInherit keeps it from being instantiated.
''' </summary>
Public MustInherit Class HelpProcessor

    ''' <summary>
    ''' Wenn dieses Control einen Hilfe-Key besitzt, wird diese Hilfe angezeigt.
    ''' Wenn dieses Control kein Hilfe-Key besitzt, wird die Hilfe des Überlaufes geöffnet.
    ''' </summary>
    ''' <param name="Control"></param>
    ''' <param name="GenerateHelpSupport"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ProcessHelpOnControl(ByVal Control As Control, Optional ByVal GenerateHelpSupport As Boolean = False) As Boolean

        If Not Control Is Nothing Then

            ' The theme is applied to the whole owning form before the help lookup, and only
            ' when GenerateHelpSupport is set.
            If GenerateHelpSupport Then
                ForceToPyramideDesign(Control)
            End If

            ' The help key is the full type name with its namespace, so renaming or moving a
            ' class changes which help it finds.
            Dim xControlClassFullName As String = Control.GetType.FullName
            Return Help.TryShowHelp(xControlClassFullName, GenerateHelpSupport)

        End If

        ' A missing control shows nothing and returns False.
        Return False

    End Function

    ''' <summary>
    ''' Wenn dieses Control einen Hilfe-Key besitzt, wird diese Hilfe angezeigt.
    ''' Wenn dieses Control kein Hilfe-Key besitzt, wird die Hilfe des Überlaufes geöffnet.
    ''' </summary>
    ''' <param name="Form"></param>
    ''' <param name="GenerateHelpSupport"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ProcessHelpOnForm(ByVal Form As Form, Optional ByVal GenerateHelpSupport As Boolean = False) As Boolean

        If Not Form Is Nothing Then

            If GenerateHelpSupport Then
                ForceToPyramideDesign(Form)
            End If

            Dim xControlClassFullName As String = Form.GetType.FullName
            Return Help.TryShowHelp(xControlClassFullName, GenerateHelpSupport)

        End If

        Return False

    End Function

    ''' <summary>
    ''' Wenn der Fokus ein Control hat, wird ProcessHelpOnControl ausgeführt. 
    ''' Wenn der Fokus kein Control hat, wird ProcessHelpOnForm ausgeführt.
    ''' </summary>
    ''' <param name="Form"></param>
    ''' <param name="GenerateHelpSupport"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ProcessHelpOnActiveControl(ByVal Form As Form, Optional ByVal GenerateHelpSupport As Boolean = False) As Boolean

        If Not Form Is Nothing Then
            ' With nothing focused, the form's own help is used.
            If Not Form.ActiveControl Is Nothing Then
                Return ProcessHelpOnControl(Form.ActiveControl, GenerateHelpSupport)
            Else
                Return ProcessHelpOnForm(Form, GenerateHelpSupport)
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Wenn der Fokus ein Elribex. Control hat, wird ProcessHelpOnControl ausgeführt. Durschsucht dabei auch die Parent-Kette nach Elribex-Controls.  
    ''' Wenn der Fokus kein Control hat oder das Elribex- Control kein Hilfekey hat, wird ProcessHelpOnForm ausgeführt.
    ''' </summary>
    ''' <param name="Form"></param>
    ''' <param name="GenerateHelpSupport"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ProcessHelpOnActiveElribexControl(ByVal Form As Form, Optional ByVal GenerateHelpSupport As Boolean = False) As Boolean

        Dim xReturn As Boolean = False

        If Not Form Is Nothing Then

            Dim xElribexNameSpace As String = "elribex."
            Dim xActiveControl As Control = Form.ActiveControl

            ' Walks up the Parent chain from the focused control until a Elribex control or the
            ' form is reached.
            Do

                ' The walk ends where Parent is Nothing or at a control of the form's own
                ' type; both fall back to the form's help.
                If IsNothing(xActiveControl) OrElse Form.GetType.FullName = xActiveControl.GetType.FullName Then
                    xReturn = ProcessHelpOnForm(Form, GenerateHelpSupport)
                    Exit Do
                End If

                ' Only the first eight characters ("elribex.") are compared, lower-cased, so the
                ' namespace's casing does not matter; Left returns the whole name when it is
                ' shorter.
                If LCase(Left(xActiveControl.GetType.FullName, 8)) <> xElribexNameSpace Then
                    xActiveControl = xActiveControl.Parent
                Else
                    xReturn = ProcessHelpOnControl(xActiveControl, GenerateHelpSupport)
                    Exit Do
                End If

            Loop

        End If

        Return xReturn

    End Function

    Private Shared Sub ForceToPyramideDesign(ByVal Control As Control)

        Dim xForm As Form = Control.FindForm
        ForceToPyramideDesign(xForm)

    End Sub

    Private Shared Sub ForceToPyramideDesign(ByVal Form As Form)

        Dim xTheme1 As C1.Win.C1Themes.C1Theme
        xTheme1 = C1.Win.C1Themes.C1ThemeController.GetThemeByName(Help.PyramideVisualStyle, False)
        C1.Win.C1Themes.C1ThemeController.ApplyThemeToControlTree(
            Form,
            xTheme1)
        ' Processes pending window messages, such as repaints, so the new theme is drawn
        ' before the help lookup goes on.
        Application.DoEvents()

    End Sub
End Class
