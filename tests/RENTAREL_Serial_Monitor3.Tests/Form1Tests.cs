/*
 * Tests the real Form1 through a Bench. Each test builds a fresh bench: a socat port pair and the
 * form on its own UI thread. It connects through Connect where needed, clicks controls and reads
 * their state on the UI thread. It then asserts the modal messages that Click returns and the
 * bytes that reach the recorder's end. Disposing the bench at the end of each using block closes
 * the form and the pair, so no state carries between tests.
 */
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Text;
using RENTAREL_Serial_Monitor3;
using Xunit;

public class Form1Tests
{
    /// <summary>
    /// Selecting the bench's own link before clicking matters. Otherwise Button3 would open
    /// whatever port sits at index 0, which may be another port on the machine.
    /// </summary>
    static void Connect(Bench bench)
    {
        bench.On(() => bench.Form.ComboBox1.SelectedItem = bench.PortName);
        bench.Click(bench.Form.Button3);
    }

    [Fact]
    public void StartFillsThePortListAndTheDefaults()
    {
        using (var bench = new Bench())
        {
            Form1 form = bench.Form;
            // The list matches GetPortNames in its order, and the next line shows the bench link
            // is among them. So the form fills the list from the system's ports when it starts.
            Assert.Equal(SerialPort.GetPortNames(), bench.On(() => form.ComboBox1.Items.Cast<string>().ToArray()));
            Assert.Contains(bench.PortName, SerialPort.GetPortNames());
            Assert.Equal(0, bench.On(() => form.ComboBox1.SelectedIndex));
            Assert.True(bench.On(() => form.RadioButton2.Checked));
            Assert.Equal("なし", bench.On(() => form.ComboBox2.Text));
            Assert.True(bench.On(() => form.RadioButton4.Checked));
            Assert.Equal(40, form.PrintSpeed);
            Assert.Equal("", bench.On(() => form.RcvTextBox.Text));
        }
    }

    [Fact]
    public void ConnectUsesTheChosenSettingsAndDisconnectCloses()
    {
        using (var bench = new Bench())
        {
            Form1 form = bench.Form;
            // Choosing RadioButton1 gives 4800 baud and the chosen ComboBox2 item gives
            // RequestToSend. The remaining settings asserted below are the form's fixed 8-N-1 and
            // UTF-8.
            bench.Click(form.RadioButton1);
            bench.On(() => form.ComboBox2.SelectedItem = "H/Wフロー");
            Connect(bench);
            Assert.Equal("切断", bench.On(() => form.Button3.Text));
            SerialPort port = form.SerialPort1;
            Assert.True(port.IsOpen);
            Assert.Equal(bench.PortName, port.PortName);
            Assert.Equal(4800, port.BaudRate);
            Assert.Equal(Handshake.RequestToSend, port.Handshake);
            Assert.Equal(8, port.DataBits);
            Assert.Equal(Parity.None, port.Parity);
            Assert.Equal(StopBits.One, port.StopBits);
            Assert.Equal(Encoding.UTF8, port.Encoding);

            // A speed change while the port is open sets BaudRate in place, without closing the
            // port.
            bench.Click(form.RadioButton3);
            Assert.Equal(19200, port.BaudRate);
            Assert.True(port.IsOpen);

            bench.Click(form.Button3);
            Assert.False(port.IsOpen);
            Assert.Equal("接続", bench.On(() => form.Button3.Text));

            // With the list emptied, nothing is selected, so the connect click only shows the
            // no-port message and the port stays closed.
            bench.On(() => { form.ComboBox1.Items.Clear(); return 0; });
            Assert.Equal(new[] { "シリアルポートが選択されていません。" }, bench.Click(form.Button3));
            Assert.False(port.IsOpen);
        }
    }

    [Fact]
    public void CutMarkIsSentOnlyWhenConnected()
    {
        using (var bench = new Bench())
        {
            // Unconnected, Button1 only shows a message. Received then returns "" after its wait.
            Assert.Equal(new[] { "接続ボタンが押されていません。" }, bench.Click(bench.Form.Button1));
            Assert.Equal("", bench.Received());
            Connect(bench);
            Assert.Empty(bench.Click(bench.Form.Button1));
            Assert.Equal(":*\r\n", bench.Received());
        }
    }

    [Fact]
    public void CommentCutMarkSendsTheCommentAndRefusesAnEmptyOne()
    {
        using (var bench = new Bench())
        {
            Connect(bench);
            // An empty TextBox1 is refused. "AB1" is then sent framed as ":" + text + CRLF, the
            // same framing as the plain cut mark.
            Assert.Equal(new[] { "コメント（半角英大文字，数字など）を入力してください。" }, bench.Click(bench.Form.Button2));
            Assert.Equal("", bench.Received());
            bench.On(() => bench.Form.TextBox1.Text = "AB1");
            Assert.Empty(bench.Click(bench.Form.Button2));
            Assert.Equal(":AB1\r\n", bench.Received());
        }
    }

    [Fact]
    public void ReceivedLinesShowInTheBox()
    {
        using (var bench = new Bench())
        {
            Connect(bench);
            // The box appends each chunk as it arrives. The last send carries two lines, and the
            // box shows the plain concatenation of all four.
            bench.Send("12.5 mm\r\n");
            bench.Send("13.0 mm\r\n");
            bench.Send("13.5 mm\r\n14.0 mm\r\n");
            Assert.Equal("12.5 mm\r\n13.0 mm\r\n13.5 mm\r\n14.0 mm\r\n", bench.On(() => bench.Form.RcvTextBox.Text));
        }
    }

    [Fact]
    public void LogFileMirrorsTheBoxUntilStoppedOrDisconnected()
    {
        using (var bench = new Bench())
        {
            Form1 form = bench.Form;
            string file = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() + ".log");
            Connect(bench);
            bench.Send("before\r\n");
            // The save dialog offers a name of 14 digits plus ".log". Confirming it with the given
            // file clears the box and stores the path. Only lines received after that go to the
            // file, so "before" is absent.
            Assert.Matches(@"^\d{14}\.log$", Assert.Single(bench.Click(form.Button4, file)));
            Assert.Equal(file, form.FileName);
            Assert.Equal("", bench.On(() => form.RcvTextBox.Text));
            bench.Send("first\r\n");
            bench.Send("second\r\n");
            Assert.Equal("first\r\nsecond\r\n", File.ReadAllText(file));

            // A second click stops saving: "third" is not appended and the label reverts.
            bench.Click(form.Button4);
            bench.Send("third\r\n");
            Assert.Equal("first\r\nsecond\r\n", File.ReadAllText(file));
            Assert.Equal("データ保存", bench.On(() => form.Button4.Text));

            bench.Click(form.Button4, file);
            Assert.Equal(1, form.FileWrite);
            // Disconnecting also ends logging, taking FileWrite from 1 to 0. The test deletes the
            // file itself, because the bench does not.
            bench.Click(form.Button3);
            Assert.Equal(0, form.FileWrite);
            File.Delete(file);
        }
    }

    [Fact]
    public void PortListCannotChangeWhileConnected()
    {
        using (var bench = new Bench())
        {
            Assert.Empty(bench.Click(bench.Form.ComboBox1));
            Connect(bench);
            Assert.Equal(new[] { "シリアル接続中は変更できません。" }, bench.Click(bench.Form.ComboBox1));
        }
    }

    [Fact]
    public void PrintStartSendsTheSpeedAndStopSendsStop()
    {
        using (var bench = new Bench())
        {
            Connect(bench);
            // Button5 toggles printing. Starting sends the selected speed's command, here ":\" for
            // the default RadioButton4, and stopping sends ":[".
            bench.Click(bench.Form.Button5);
            Assert.Equal(":\\\r\n", bench.Received());
            Assert.Equal("印字中", bench.On(() => bench.Form.Button5.Text));
            bench.Click(bench.Form.Button5);
            Assert.Equal(":[\r\n", bench.Received());
            Assert.Equal("印字停止中", bench.On(() => bench.Form.Button5.Text));
        }
    }

    [Fact]
    public void FastFeedStopReturnsToStopOrToPrinting()
    {
        using (var bench = new Bench())
        {
            Form1 form = bench.Form;
            Connect(bench);
            // From a stop, Button6 starts fast feed with ":`", and ending the feed returns to stop
            // with ":[".
            bench.Click(form.Button6);
            Assert.Equal(":`\r\n", bench.Received());
            bench.Click(form.Button6);
            Assert.Equal(":[\r\n", bench.Received());

            // With RadioButton6 selected, printing starts with ":^". A feed started from printing
            // ends by resending ":^" instead of stop.
            bench.Click(form.RadioButton6);
            bench.Click(form.Button5);
            Assert.Equal(":^\r\n", bench.Received());
            bench.Click(form.Button6);
            Assert.Equal(":`\r\n", bench.Received());
            bench.Click(form.Button6);
            Assert.Equal(":^\r\n", bench.Received());

            // Button5 during the feed sends nothing, but it switches where the feed returns to, so
            // the feed's end sends ":[" instead.
            bench.Click(form.Button6);
            bench.Received();
            bench.Click(form.Button5);
            Assert.Equal("", bench.Received());
            bench.Click(form.Button6);
            Assert.Equal(":[\r\n", bench.Received());
        }
    }

    [Fact]
    public void SpeedChangeIsSentWhilePrintingAndOnlyRememberedDuringFeed()
    {
        using (var bench = new Bench())
        {
            Form1 form = bench.Form;
            Connect(bench);
            // A speed change while stopped sends nothing but is kept, so starting sends ":]".
            // While printing, RadioButton7 sends ":_" at once.
            bench.Click(form.RadioButton5);
            Assert.Equal("", bench.Received());
            bench.Click(form.Button5);
            Assert.Equal(":]\r\n", bench.Received());
            bench.Click(form.RadioButton7);
            Assert.Equal(":_\r\n", bench.Received());

            bench.Click(form.Button6);
            bench.Received();
            // During the feed, the speed change is refused with a message and nothing is sent.
            // Ending the feed still sends ":\", so the choice was remembered.
            Assert.Equal(new[] { "早送り中は反映されません。" }, bench.Click(form.RadioButton4));
            Assert.Equal("", bench.Received());
            bench.Click(form.Button6);
            Assert.Equal(":\\\r\n", bench.Received());
        }
    }
}
