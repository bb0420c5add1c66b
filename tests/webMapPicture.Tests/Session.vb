Imports System.IO
Imports System.Reflection
Imports System.Drawing.Imaging
Imports Xunit
Imports PM = webMapPicture.PictureMarker

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One start of the program's main window on pictures made in a temp folder: the working
''' directory holds the author's help folder as Mono maps "k:\~me\..." (with MONO_IOMAP=all the
''' relative folder "k:/~me/Programme/ZenviTia/HilfeTexte", without it one folder of that literal
''' name), the settings point at the picture folder, and a timer answers every modal box.
''' </summary>
Public Class Session
    Implements IDisposable

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "zt" & Guid.NewGuid.ToString("N").Substring(0, 8))
    Public ReadOnly Pics As String = Path.Combine(Root, "pics")
    Public ReadOnly HelpFolder As String = Path.Combine(Root, "k:", "~me", "Programme", "ZenviTia", "HilfeTexte")
    Public Form As PM
    ''' <summary>Type name and texts of each modal box answered.</summary>
    Public ReadOnly Boxes As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Public OnBox As Action(Of Form) = Nothing
    Private WithEvents Closer As New Timer With {.Interval = 100}

    Public Sub New(Optional Files As String = "a.jpg b.png c.bmp", Optional FirstUse As Boolean = False,
                   Optional Prepare As Action(Of String) = Nothing, Optional BoxHandler As Action(Of Form) = Nothing)
        Directory.CreateDirectory(Pics)
        For Each f In Files.Split(" "c)
            MakePicture(Path.Combine(Pics, f))
        Next
        OnBox = BoxHandler
        Directory.CreateDirectory(HelpFolder)
        Directory.CreateDirectory(Path.Combine(Root, "k:\~me\Programme\ZenviTia\HilfeTexte\"))
        Directory.SetCurrentDirectory(Root)
        With Settings
            .PictureMarkerFolder = Pics
            .SearchFolder = Pics
            .FolderHistory = ""
            .WORDHeaderTitle = ""
            .AllowZenviTiaSubFolder = False
            .RepetitiveStartOfShoMa = Not FirstUse
        End With
        Prepare?.Invoke(Pics)
        Closer.Start()
        Try
            Form = New PM()
            Form.Show()
            Pump()
        Catch
            Closer.Stop()
            Throw
        End Try
    End Sub

    ''' <summary>An 80 x 60 picture: grey with a dark square, in the format of its extension.</summary>
    Public Shared Sub MakePicture(FileName As String)
        Using b As New Bitmap(80, 60)
            Using g = Graphics.FromImage(b)
                g.Clear(Color.LightGray)
                g.FillRectangle(Brushes.DarkGreen, 10, 10, 20, 20)
            End Using
            Dim f As ImageFormat = ImageFormat.Jpeg
            If FileName.EndsWith(".png") Then f = ImageFormat.Png
            If FileName.EndsWith(".bmp") Then f = ImageFormat.Bmp
            b.Save(FileName, f)
        End Using
    End Sub

    Private Sub Closer_Tick(sender As Object, e As EventArgs) Handles Closer.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList
            If f IsNot Form AndAlso f.Modal AndAlso f.Visible Then
                Boxes.Add(f.GetType.Name & "|" & Texts(f))
                Dim Names = If(Answer = DialogResult.Yes, {"Ja", "Yes", "OK"}, {Answer.ToString, "OK"})
                Dim Choice = CType(Names.Select(Function(n) FindControl(f, Function(x) TypeOf x Is Button AndAlso x.Text.Replace("&", "") = n)).FirstOrDefault(Function(b) b IsNot Nothing), Button)
                If OnBox IsNot Nothing Then
                    OnBox(f)
                ElseIf Choice IsNot Nothing Then
                    Choice.PerformClick()
                Else
                    f.DialogResult = Answer
                    f.Close()
                End If
            End If
        Next
    End Sub

    ''' <summary>Runs a job with the program's HilfeTexte beside the running program (here the test runner), where the program reads them.</summary>
    Public Shared Sub WithHelpTexts(Job As Action)
        Dim Folder = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "HilfeTexte")
        Dim Made = Not Directory.Exists(Folder)
        Directory.CreateDirectory(Folder)
        For Each f In Directory.GetFiles(Path.Combine(Path.GetDirectoryName(GetType(PM).Assembly.Location), "HilfeTexte"))
            IO.File.Copy(f, Path.Combine(Folder, Path.GetFileName(f)), True)
        Next
        Try
            Job()
        Finally
            If Made Then Directory.Delete(Folder, True)
        End Try
    End Sub

    ''' <summary>The first control of Root's tree (Root included) that Match accepts; a ribbon or input panel item's control has the item as its Tag.</summary>
    Public Shared Function FindControl(Root As Control, Match As Func(Of Control, Boolean)) As Control
        If Match(Root) Then Return Root
        For Each C As Control In Root.Controls
            Dim Found = FindControl(C, Match)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    Private Shared Function Texts(c As Control) As String
        Return c.Text & "|" & String.Join("|", c.Controls.Cast(Of Control).Select(Function(x) Texts(x)))
    End Function

    Friend Shared ReadOnly Property Settings As Global.webMapPicture.My.MySettings
        Get
            Return Global.webMapPicture.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Lets queued messages run, and waits while the window's redraw timer is pending (at most 5 s).</summary>
    Public Shared Sub Pump()
        For i = 1 To 5
            Application.DoEvents()
        Next
        Dim Until = Now.AddSeconds(5)
        Do While Application.OpenForms.OfType(Of PM).Any(Function(f) f.timResize.Enabled) AndAlso Now < Until
            Threading.Thread.Sleep(20)
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>Raises an event of a control or item the way its own code does (On... or the event's delegate).</summary>
    Public Shared Sub Fire(Target As Object, EventName As String, Optional Args As EventArgs = Nothing)
        If Args Is Nothing Then Args = EventArgs.Empty
        Dim T As Type = Target.GetType
        Do While T IsNot Nothing
            Dim M = T.GetMethods(Flags).FirstOrDefault(Function(x) x.Name = "On" & EventName AndAlso x.GetParameters.Length = 1 AndAlso x.GetParameters(0).ParameterType.IsInstanceOfType(Args))
            If M IsNot Nothing Then M.Invoke(Target, {Args}) : Pump() : Return
            M = T.GetMethods(Flags).FirstOrDefault(Function(x) x.Name = "On" & EventName AndAlso x.GetParameters.Length = 0)
            If M IsNot Nothing Then M.Invoke(Target, Nothing) : Pump() : Return
            Dim F = T.GetField(EventName, Flags Or BindingFlags.DeclaredOnly)
            If F IsNot Nothing Then
                CType(F.GetValue(Target), [Delegate])?.DynamicInvoke(Target, Args)
                Pump()
                Return
            End If
            T = T.BaseType
        Loop
        Throw New MissingMemberException(Target.GetType.Name, EventName)
    End Sub

    Public Shared Sub Commit(Box As Object, Text As String)
        Box.Text = Text
        Fire(Box, "ChangeCommitted")
    End Sub

    Public Shared Sub Click(Target As Object)
        Fire(Target, "Click")
    End Sub

    Public Function GetField(Name As String) As Object
        Return GetType(PM).GetField(Name, Flags).GetValue(Form)
    End Function

    Public Function Member(Name As String) As Object
        Return GetType(PM).GetProperty(Name, Flags).GetValue(Form)
    End Function

    Public Sub SetField(Name As String, Value As Object)
        GetType(PM).GetField(Name, Flags).SetValue(Form, Value)
    End Sub

    Public Function Pic() As Global.webMapPicture.HiTag
        Return GetField("CurrentPicture")
    End Function

    Public Function File(Name As String) As String
        Return Path.Combine(Pics, Name)
    End Function

    ''' <summary>Selects the list row of the picture the way a click on it does.</summary>
    Public Sub SelectPicture(Name As String)
        With Form.grdPictureList
            For r = 0 To .Rows.Count - 1
                If CType(.Rows(r).UserData, Global.webMapPicture.HiTag).FileCaption = Name Then .Row = r
            Next
        End With
        Pump()
    End Sub

    Public Sub SelectRow(Grid As C1.Win.C1FlexGrid.C1FlexGrid, Text As String)
        For r = 0 To Grid.Rows.Count - 1
            If CStr(Grid(r, 0)) = Text Then Grid.Select(r, 0) : Pump() : Return
        Next
        Throw New ArgumentException(Text)
    End Sub

    Public Sub Tab(T As C1.Win.C1Ribbon.RibbonTab)
        Form.C1Ribbon1.SelectedTab = T
        Pump()
    End Sub

    ''' <summary>Moves the mouse over the picture box to a fraction of the shown photo.</summary>
    Public Function MoveTo(X As Double, Y As Double) As Point
        Dim Shift As Point = GetField("MouseShift")
        Dim P As New Point(CInt(Shift.X + X * GetField("WidthOfPictureInBox")), CInt(Shift.Y + Y * GetField("HeightOfPictureInBox")))
        Fire(Form.picPicture, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, P.X, P.Y, 0))
        Return P
    End Function

    Public Function Key(Data As Keys) As Boolean
        Dim M = GetType(PM).GetMethod("ProcessCmdKey", Flags)
        Dim R = M.Invoke(Form, {New Message(), Data})
        Pump()
        Return CBool(R)
    End Function

    ''' <summary>Saves the current picture with the Save button (the confirmation is answered Yes).</summary>
    Public Sub Save()
        Click(Form.ribbutStartSavePicture)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Stop()
        ' The program ends the process when its window closes; a test only closes it.
        RemoveHandler Form.Closed, CType([Delegate].CreateDelegate(GetType(EventHandler), Form, "PictureMarker_Closed"), EventHandler)
        Form.Close()
        Form.Dispose()
        Pump()
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Try
            Directory.Delete(Root, True)
        Catch
        End Try
    End Sub
End Class
