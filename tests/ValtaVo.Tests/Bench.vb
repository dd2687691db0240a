' Runs the real Form1 shown on the display, on a UI thread of its own, and the recorder's end of a
' pseudo-terminal pair that socat makes, the monitor's end linked as a /dev/ttyUSB port.
Imports System.Diagnostics
Imports System.IO
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Imports ValtaVo

NotInheritable Class Bench
    Implements IDisposable

    Private Shared count As Integer
    Public ReadOnly PortName As String = "/dev/ttyUSB" & (100 + Interlocked.Increment(count))
    Private ReadOnly recorder As SerialPort
    Public Property Form As Form1
    Private ReadOnly recorderName As String
    Private ReadOnly socat As Process
    Private ReadOnly ui As Thread

    Public Sub New()
        recorderName = Path.Combine(Path.GetTempPath(), Path.GetFileName(PortName) & ".recorder")
        RemoveLinks()
        socat = Process.Start("socat", "pty,raw,echo=0,link=" & PortName & " pty,raw,echo=0,link=" & recorderName)
        While Not File.Exists(PortName) OrElse Not File.Exists(recorderName)
            Thread.Sleep(20)
        End While
        recorder = New SerialPort(recorderName)
        recorder.Open()
        Dim shown As New ManualResetEventSlim()
        ui = New Thread(Sub()
                            Form = New Form1()
                            AddHandler Form.Shown, Sub(s, e) shown.Set()
                            Application.Run(Form)
                        End Sub)
        ui.Start()
        shown.Wait()
    End Sub

    Public Function [On](Of T)(read As Func(Of T)) As T
        Return CType(Form.Invoke(read), T)
    End Function

    Public Sub [On](change As Action)
        Form.Invoke(change)
    End Sub

    ' Clicks the control on the UI thread and answers each modal window it opens: a message box is
    ' closed, a file dialog is given fileName and confirmed. Returns what they showed: the message,
    ' or the file name that the dialog offered.
    Public Function Click(control As Control, Optional fileName As String = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        Dim onClick As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim clicked As IAsyncResult = Form.BeginInvoke(Sub() onClick.Invoke(control, New Object() {EventArgs.Empty}))
        While Not clicked.IsCompleted
            Thread.Sleep(50)
            [On](Sub()
                     For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Form AndAlso f.Visible).ToArray()
                         Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                         If message IsNot Nothing Then
                             shown.Add(CStr(message.GetValue(dialog)))
                             dialog.Close()
                         Else
                             Dim name As ComboBox = CType(dialog.ActiveControl, ComboBox)
                             shown.Add(name.Text)
                             name.Text = fileName
                             CType(dialog.AcceptButton, Button).PerformClick()
                         End If
                     Next
                 End Sub)
        End While
        Form.EndInvoke(clicked)
        Return shown
    End Function

    ' The recorder sends text; once it has arrived, DataReceived is raised as the host would, and
    ' the UI thread is waited for until it has shown what the handler handed it.
    Public Sub Send(text As String)
        recorder.Write(text)
        While [On](Function() Form.SerialPort1.BytesToRead) < text.Length
            Thread.Sleep(20)
        End While
        Launcher.RaiseDataReceived(Form.SerialPort1)
        [On](Function() 0)
    End Sub

    ' What has arrived at the recorder's end since the last call.
    Public Function Received() As String
        Thread.Sleep(300)
        ' Mono's ReadExisting waits for data when none is there.
        Return If(recorder.BytesToRead = 0, "", recorder.ReadExisting())
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        [On](Sub() Form.Close())
        ui.Join()
        recorder.Close()
        socat.Kill()
        socat.WaitForExit()
        RemoveLinks()
    End Sub

    ' socat, ended by a kill signal, leaves its links behind.
    Private Sub RemoveLinks()
        File.Delete(PortName)
        File.Delete(recorderName)
    End Sub
End Class
