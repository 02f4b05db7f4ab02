Imports System.Reflection

' Every test drives forms on its own thread and shares the screen and the .ini file, so none run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens MainForm the way Main does behind its expiry check, starts game stand-ins, and cleans up both.
''' </summary>
Public MustInherit Class TestBase
    Implements IDisposable

    Protected ReadOnly ExeDir As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
    Protected ReadOnly IniPath As String = IO.Path.Combine(ExeDir, IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini")
    Private _standIns As New List(Of Process)
    Private _forms As New List(Of Form)

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (name As IntPtr) As IntPtr
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (display As IntPtr) As Integer

    ''' <summary>
    ''' Windows Forms opens the X display once per process and, if that fails, fails every test after it;
    ''' so the first test waits here for the display, up to 30 seconds, and says which one it lacks.
    ''' </summary>
    Shared Sub New()
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
        Do While display = IntPtr.Zero AndAlso watch.ElapsedMilliseconds < 30000
            Threading.Thread.Sleep(500)
            display = XOpenDisplay(IntPtr.Zero)
        Loop
        Dim name As String = Environment.GetEnvironmentVariable("DISPLAY")
        If display = IntPtr.Zero Then Throw New InvalidOperationException(String.Format("No X display: DISPLAY={0}, XAUTHORITY={1}, lock file {2}", name, Environment.GetEnvironmentVariable("XAUTHORITY"), If(IO.File.Exists("/tmp/.X" & name?.TrimStart(":"c) & "-lock"), "present", "missing")))
        XCloseDisplay(display)
    End Sub

    Public Sub New()
        IO.File.Delete(IniPath)
    End Sub

    Friend Function OpenMainForm() As MainForm
        Dim form As New MainForm()
        _forms.Add(form)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Starts GVOnline.bin (the Mono runtime under the game's name) running the stand-in, its chat
    ''' line on a pipe; each line it writes to standard output is added to output.
    ''' </summary>
    Protected Function StartStandIn(output As List(Of String), ParamArray args As String()) As Process
        Dim info As New ProcessStartInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GVOnline.bin"), "GVOnline.bin.exe " & String.Join(" ", args))
        info.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        info.StandardOutputEncoding = System.Text.Encoding.UTF8
        Dim standIn As Process = Process.Start(info)
        _standIns.Add(standIn)
        AddHandler standIn.OutputDataReceived, Sub(sender, e)
                                                   SyncLock output
                                                       If e.Data IsNot Nothing Then output.Add(e.Data)
                                                   End SyncLock
                                               End Sub
        standIn.BeginOutputReadLine()
        ' Its start time tells it from the next stand-in, so none starts within the same tick.
        Threading.Thread.Sleep(1000)
        Return standIn
    End Function

    ''' <summary>
    ''' Lets the forms run until condition holds, for at most 20 seconds.
    ''' </summary>
    Protected Shared Sub WaitUntil(condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            Assert.True(watch.ElapsedMilliseconds < 20000, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Protected Shared Function PrivateField(target As Object, name As String) As FieldInfo
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
    End Function

    Protected Shared Sub CallPrivate(target As Object, name As String, ParamArray args As Object())
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In _forms
            If Not form.IsDisposed Then form.Close()
        Next
        For Each standIn As Process In _standIns
            If Not standIn.HasExited Then standIn.Kill()
        Next
        Application.DoEvents()
    End Sub

End Class
