Imports System.Windows.Forms

''' <summary>Drives a modal dialog: a timer waits for a form that holds a control with the given
''' text, then hands it to the action (e.g. a click).</summary>
Public Module UI

    Private ReadOnly Waiting As New List(Of Timer)

    ''' <summary>Stops the waits a test left behind, so they can't act in the next test.</summary>
    Public Sub StopWaiting()
        For Each t In Waiting.ToArray()
            t.Stop() : t.Dispose()
        Next
        Waiting.Clear()
    End Sub

    ''' <summary>Runs the action with XDG_DESKTOP_DIR pointed at a new empty folder, which it is handed,
    ''' and restores the variable after.</summary>
    Public Sub OnOwnDesktop(body As Action(Of String))
        Dim desk As String = IO.Path.Combine(IO.Path.GetTempPath(), "desk" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(desk)
        Dim oldDesk As String = Environment.GetEnvironmentVariable("XDG_DESKTOP_DIR")
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desk)
        Try
            body(desk)
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", oldDesk)
        End Try
    End Sub

    Public Function FindControl(Of T As Control)(parent As Control, match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            Dim hit As T = TryCast(c, T)
            If hit IsNot Nothing AndAlso match(hit) Then Return hit
            Dim inner As T = FindControl(Of T)(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Once a form of the given kind is open (and is not 'except'), runs action on it.</summary>
    Public Sub WhenOpen(match As Func(Of Form, Boolean), action As Action(Of Form), Optional except As Form = Nothing)
        Dim t As New Timer With {.Interval = 50}
        Waiting.Add(t)
        Dim tries As Integer = 0
        AddHandler t.Tick, Sub()
                               tries += 1
                               For Each f As Form In Application.OpenForms
                                   If f IsNot except AndAlso f.Visible AndAlso match(f) Then
                                       t.Stop() : t.Dispose() : Waiting.Remove(t)
                                       Try
                                           action(f)
                                       Catch ex As Exception
                                           Console.WriteLine("UI action failed: " & ex.ToString)
                                           f.Close()
                                       End Try
                                       Return
                                   End If
                               Next
                               If tries > 200 Then t.Stop() : t.Dispose() : Waiting.Remove(t)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Clicks the button with this text in the next dialog that shows one.</summary>
    Public Sub ClickWhenOpen(buttonText As String)
        WhenOpen(Function(f) FindControl(Of Button)(f, Function(b) b.Text = buttonText) IsNot Nothing,
                 Sub(f) FindControl(Of Button)(f, Function(b) b.Text = buttonText).PerformClick())
    End Sub

    ''' <summary>Clicks a control as the mouse does, also one that cannot take the focus.</summary>
    Public Sub Click(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Raises Click of a component that has no public way to be clicked (ribbon items).</summary>
    Public Sub RaiseClick(o As Object)
        Dim m = o.GetType.GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
        m.Invoke(o, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks an entry of a classic ContextMenu (through its submenus) as if it was opened on the control.</summary>
    Public Sub ClickMenuItem(menu As ContextMenu, source As Control, ParamArray path As String())
        GetType(ContextMenu).GetField("src_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(menu, source)
        Dim item As Menu = menu
        For Each text As String In path
            item = item.MenuItems.Cast(Of MenuItem).Single(Function(mi) mi.Text = text)
        Next
        CType(item, MenuItem).PerformClick()
    End Sub

    ''' <summary>Runs a shared method of this assembly as the Main of a program of its own and returns its output.</summary>
    Public Function RunAsProgram(main As Reflection.MethodInfo) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "probe" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim name As New Reflection.AssemblyName("Probe")
        Dim ab = AppDomain.CurrentDomain.DefineDynamicAssembly(name, Reflection.Emit.AssemblyBuilderAccess.Save, dir)
        Dim mb = ab.DefineDynamicModule("Probe", "Probe.exe")
        Dim tb = mb.DefineType("Program", Reflection.TypeAttributes.Public)
        Dim m = tb.DefineMethod("Main", Reflection.MethodAttributes.Public Or Reflection.MethodAttributes.Static, GetType(Void), Type.EmptyTypes)
        m.SetCustomAttribute(New Reflection.Emit.CustomAttributeBuilder(GetType(STAThreadAttribute).GetConstructor(Type.EmptyTypes), New Object() {}))
        Dim il = m.GetILGenerator()
        il.Emit(Reflection.Emit.OpCodes.Call, main)
        il.Emit(Reflection.Emit.OpCodes.Ret)
        tb.CreateType()
        ab.SetEntryPoint(m, Reflection.Emit.PEFileKinds.ConsoleApplication)
        ab.Save("Probe.exe")
        Dim p As New ProcessStartInfo()
        p.FileName = Process.GetCurrentProcess().MainModule.FileName
        p.Arguments = Chr(34) & IO.Path.Combine(dir, "Probe.exe") & Chr(34)
        p.UseShellExecute = False
        p.RedirectStandardOutput = True
        p.EnvironmentVariables("MONO_PATH") = IO.Path.GetDirectoryName(GetType(UI).Assembly.Location)
        Using proc = Process.Start(p)
            Dim text As String = proc.StandardOutput.ReadToEnd()
            proc.WaitForExit(60000)
            Return text
        End Using
    End Function

    Public Sub Pump(Optional ms As Integer = 100)
        Dim sw = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

End Module

''' <summary>Base of the test classes: after each test its waits for dialogs end.</summary>
Public MustInherit Class UITest
    Implements IDisposable
    ''' <summary>The file-name generator starts in the desktop folder, which Windows always has; a fresh machine gets it here.</summary>
    Public Sub New()
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop, Environment.SpecialFolderOption.DoNotVerify))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        UI.StopWaiting()
    End Sub
End Class
