Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports ValtaVo
Imports Xunit

''' <summary>
''' Each test builds its own Bench, so it gets a fresh Form1 and its own port pair. Using disposes
''' the bench, which closes the form and removes the port links.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Selects the bench's own port and clicks Button3 to connect. Click closes any message box
    ''' that opens, so a failed open does not block here.
    ''' </summary>
    Private Shared Sub Connect(bench As Bench)
        bench.On(Sub() bench.Form.ComboBox1.SelectedItem = bench.PortName)
        bench.Click(bench.Form.Button3)
    End Sub

    ''' <summary>
    ''' The combo box must list exactly SerialPort.GetPortNames(), in the same order. The bench's
    ''' link must be among those names.
    ''' </summary>
    <Fact>
    Public Sub StartFillsThePortListAndTheDefaults()
        Using bench As New Bench()
            Dim form As Form1 = bench.Form
            Assert.Equal(SerialPort.GetPortNames(), bench.On(Function() form.ComboBox1.Items.Cast(Of String)().ToArray()))
            Assert.Contains(bench.PortName, SerialPort.GetPortNames())
            Assert.Equal(0, bench.On(Function() form.ComboBox1.SelectedIndex))
            Assert.True(bench.On(Function() form.RadioButton2.Checked))
            Assert.Equal("なし", bench.On(Function() form.ComboBox2.Text))
            Assert.Equal("", bench.On(Function() form.RcvTextBox.Text))
        End Using
    End Sub

    ''' <summary>
    ''' Connects after choosing RadioButton1 and the XOn/XOff handshake, which the asserts expect as
    ''' 4800 baud and XOnXOff. Clicking RadioButton3 while connected must switch the port to 19200
    ''' without closing it.
    ''' </summary>
    <Fact>
    Public Sub ConnectUsesTheChosenSettingsAndDisconnectCloses()
        Using bench As New Bench()
            Dim form As Form1 = bench.Form
            bench.Click(form.RadioButton1)
            bench.On(Sub() form.ComboBox2.SelectedItem = "XOn/XOff")
            Connect(bench)
            Assert.Equal("切断", bench.On(Function() form.Button3.Text))
            ' The port is read off the UI thread. Click has already waited for the handler to
            ' finish.
            Dim port As SerialPort = form.SerialPort1
            Assert.True(port.IsOpen)
            Assert.Equal(bench.PortName, port.PortName)
            Assert.Equal(4800, port.BaudRate)
            Assert.Equal(Handshake.XOnXOff, port.Handshake)
            Assert.Equal(8, port.DataBits)
            Assert.Equal(Parity.None, port.Parity)
            Assert.Equal(StopBits.One, port.StopBits)
            Assert.Equal(Encoding.UTF8, port.Encoding)

            bench.Click(form.RadioButton3)
            Assert.Equal(19200, port.BaudRate)
            Assert.True(port.IsOpen)

            bench.Click(form.Button3)
            Assert.False(port.IsOpen)
            Assert.Equal("接続", bench.On(Function() form.Button3.Text))

            ' With the item list emptied, connecting must show exactly one message and leave the
            ' port closed.
            bench.On(Sub() form.ComboBox1.Items.Clear())
            Assert.Equal({"シリアルポートが選択されていません。"}, bench.Click(form.Button3))
            Assert.False(port.IsOpen)
        End Using
    End Sub

    <Fact>
    Public Sub CutMarkIsSentOnlyWhenConnected()
        Using bench As New Bench()
            ' Before connecting, Button1 shows one message and sends nothing. Received sleeps 300
            ' ms and returns an empty string when no bytes are waiting.
            Assert.Equal({"接続ボタンが押されていません。"}, bench.Click(bench.Form.Button1))
            Assert.Equal("", bench.Received())
            Connect(bench)
            Assert.Empty(bench.Click(bench.Form.Button1))
            ' Once connected, the mark arrives as a colon, an asterisk and CRLF.
            Assert.Equal(":*" & vbCrLf, bench.Received())
        End Using
    End Sub

    <Fact>
    Public Sub CommentCutMarkSendsTheCommentAndRefusesAnEmptyOne()
        Using bench As New Bench()
            Connect(bench)
            ' An empty TextBox1 gives a message and sends nothing. With AB1 the line is the colon,
            ' the comment and CRLF, framed like the plain mark.
            Assert.Equal({"コメント（半角英大文字，数字など）を入力してください。"}, bench.Click(bench.Form.Button2))
            Assert.Equal("", bench.Received())
            bench.On(Sub() bench.Form.TextBox1.Text = "AB1")
            Assert.Empty(bench.Click(bench.Form.Button2))
            Assert.Equal(":AB1" & vbCrLf, bench.Received())
        End Using
    End Sub

    <Fact>
    Public Sub ReceivedTextShowsInTheBox()
        Using bench As New Bench()
            Connect(bench)
            ' Each Send waits until all its bytes are in the port, then raises DataReceived
            ' itself. So the two lines appear in order with their CRLFs kept.
            bench.Send("12.5 mm" & vbCrLf)
            bench.Send("13.0 mm" & vbCrLf)
            Assert.Equal("12.5 mm" & vbCrLf & "13.0 mm" & vbCrLf, bench.On(Function() bench.Form.RcvTextBox.Text))
        End Using
    End Sub

    <Fact>
    Public Sub LogFileMirrorsTheBoxUntilStoppedOrDisconnected()
        Using bench As New Bench()
            Dim form As Form1 = bench.Form
            Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".log")
            Connect(bench)
            bench.Send("before" & vbCrLf)
            ' Button4 opens a file dialog. Click returns the name it offered, which must be 14
            ' digits plus .log, and then confirms it with file. Starting the log clears the box,
            ' so only later lines reach the file.
            Assert.Matches("^\d{14}\.log$", Assert.Single(bench.Click(form.Button4, file)))
            Assert.Equal(file, form.FileName)
            Assert.Equal("", bench.On(Function() form.RcvTextBox.Text))
            bench.Send("first" & vbCrLf)
            bench.Send("second" & vbCrLf)
            Assert.Equal("first" & vbCrLf & "second" & vbCrLf, IO.File.ReadAllText(file))

            ' A second click stops logging: third is not written and the button caption goes back.
            bench.Click(form.Button4)
            bench.Send("third" & vbCrLf)
            Assert.Equal("first" & vbCrLf & "second" & vbCrLf, IO.File.ReadAllText(file))
            Assert.Equal("データ保存", bench.On(Function() form.Button4.Text))

            ' Logging again sets FileWrite to 1, and disconnecting must reset it to 0.
            bench.Click(form.Button4, file)
            Assert.Equal(1, form.FileWrite)
            bench.Click(form.Button3)
            Assert.Equal(0, form.FileWrite)
            IO.File.Delete(file)
        End Using
    End Sub

    <Fact>
    Public Sub PortListCannotChangeWhileConnected()
        Using bench As New Bench()
            ' Clicking the list shows no message while disconnected, but one while connected.
            Assert.Empty(bench.Click(bench.Form.ComboBox1))
            Connect(bench)
            Assert.Equal({"シリアル接続中は変更できません。"}, bench.Click(bench.Form.ComboBox1))
        End Using
    End Sub
End Class
