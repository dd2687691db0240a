'' Runs the real Form1 shown on the display, on a UI thread of its own.
Imports System.Threading
Imports ValtaVo

NotInheritable Class Bench
    Implements IDisposable

    Public Property Form As Form1
    Private ReadOnly ui As Thread

    Public Sub New()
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

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Invoke(Sub() Form.Close())
        ui.Join()
    End Sub
End Class
