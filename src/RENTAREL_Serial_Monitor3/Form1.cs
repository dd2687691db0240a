/*
 * Drives a serial terminal for a device that accepts short commands starting with a colon: it
 * lists the COM ports, opens the chosen one with the picked baud rate and flow control, and sends
 * fixed or typed command lines ended by CRLF. Received lines move from the port's worker-thread
 * DataReceived event through BeginInvoke to RcvDataToTextBox, which shows them and, while logging
 * is on, writes them to a file. Nearly every send handler needs the port opened first with
 * Button3, and refuses or skips sending otherwise. The PrintFlag, FeedFlag, PrintSpeed and
 * FileWrite fields are shared across handlers, so the buttons and speed radio buttons together
 * decide which command goes out next.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.IO;
using System.Management;

namespace RENTAREL_Serial_Monitor3
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// The Load handler is hooked up before InitializeComponent, but it only runs later, when
        /// the form is first shown, so the controls it fills already exist by then.
        /// </summary>
        public Form1()
        {
            this.Load += new System.EventHandler(this.Form1_Load);
            InitializeComponent();
        }

        /// <summary>
        /// Logging switch: 1 while received data is being written to FileName, 0 otherwise; Button4
        /// turns it on and off, and Button3 turns it off on disconnect.
        /// </summary>
        public int FileWrite;
        public string FileName;
        /// <summary>
        /// 1 after a print-start command was written, 0 after a stop; it only changes once the
        /// write to the port has succeeded.
        /// </summary>
        public int PrintFlag;
        /// <summary>
        /// 1 while fast-feed is running, set and cleared only by Button6 after a successful write.
        /// </summary>
        public int FeedFlag;
        /// <summary>
        /// Holds one of 40, 60, 80 or 120, set by Form1_Load and the speed radio buttons, and
        /// chooses which print-start command Button5 and Button6 send.
        /// </summary>
        public int PrintSpeed;
        public System.Drawing.Point point1;
        public System.Drawing.Point point2;
        public int Time_cnt;
        public int depth_h;
        public int Graph_flg;

        private void Form1_Load(object sender, System.EventArgs e)
        {

            ManagementClass mc;
            // Asks WMI for the Win32_SerialPort instances and keys them by their Caption text,
            // with the device ID as the value.
            mc = new ManagementClass("Win32_SerialPort");
            Dictionary<string, string> portDict = new Dictionary<string, string>();
            foreach (ManagementObject obj in mc.GetInstances())
            {
                // Dictionary.Add throws if two ports report the same Caption, which would end this
                // Load handler early.
                portDict.Add((string)obj.GetPropertyValue("Caption"), (string)obj.GetPropertyValue("DeviceID"));
            }

            string[] myPorts;

            // Get a list of serial port names.
            myPorts = System.IO.Ports.SerialPort.GetPortNames();

            // The drop-down is filled from SerialPort.GetPortNames, so it shows plain names such
            // as COM3; with no ports it stays empty and Button3 refuses to connect.
            ComboBox1.Items.Clear();

            // Display each port name to the list.
            foreach (string port in myPorts)
            {
                // COMポートを選択肢に追加するコード
                ComboBox1.Items.Add(port);
            }
            if (ComboBox1.Items.Count > 0)
            {
                ComboBox1.SelectedIndex = 0;
            }

            // Only checks the radio button; BaudRate is read from the checked radio button when
            // Button3 connects.
            RadioButton2.Select();           //ラジオボタンの初期値9600bpsを設定

            ComboBox2.Items.Clear();
            ComboBox2.Items.Add("なし");
            ComboBox2.Items.Add("H/Wフロー");
            // With a DropDownList style, setting Text selects the matching item, which runs
            // ComboBox2_SelectedIndexChanged and sets the handshake to None.
            ComboBox2.Text = "なし";

            FileWrite = 0;
            RadioButton4.Select();           //ラジオボタンの初期値＝４０ｍｍ設定
            PrintSpeed = 40;
            // Clearing here and in Button4 means the log file only receives text shown since
            // logging began.
            RcvTextBox.Clear();

            Time_cnt = 0;

        }

        /// <summary>
        /// Sends the fixed cut-mark command with no comment text.
        /// </summary>
        private void Button1_Click(object sender, System.EventArgs e)
        {
            if (SerialPort1.IsOpen == false)
            {
                Interaction.MsgBox("接続ボタンが押されていません。", MsgBoxStyle.OkOnly);
                return;
            }

            string send_string;
            send_string = ":*";
            if (string.IsNullOrEmpty(send_string))
            {
                return;
            }
            else
            {
                try
                {
                    // Every send sets NewLine to CRLF again, so WriteLine always ends the command
                    // with "\r\n" even if it was changed elsewhere.
                    SerialPort1.NewLine = "\r\n";
                    SerialPort1.WriteLine(send_string);
                }
                catch (Exception ex)
                {
                    Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                }
            }
        }

        /// <summary>
        /// Sends the text typed in TextBox1 after a colon, so entering AB sends ":AB\r\n"; the text
        /// is sent as typed, with no check on its characters.
        /// </summary>
        private void Button2_Click(object sender, System.EventArgs e)
        {
            if (SerialPort1.IsOpen == false)
            {
                Interaction.MsgBox("接続ボタンが押されていません。", MsgBoxStyle.OkOnly);
                return;
            }

            string send_string;
            send_string = TextBox1.Text;
            if (send_string == "")
            {
                Interaction.MsgBox("コメント（半角英大文字，数字など）を入力してください。", MsgBoxStyle.OkOnly);
                return;
            }
            else
            {
                send_string = ":" + send_string;
                if (string.IsNullOrEmpty(send_string))
                {
                    return;
                }
                else
                {
                    try
                    {
                        SerialPort1.NewLine = "\r\n";
                        SerialPort1.WriteLine(send_string);
                    }
                    catch (Exception ex)
                    {
                        Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                    }
                }
            }
        }

        /// <summary>
        /// Toggles the connection: if the port is open it closes it, otherwise it builds the port
        /// settings from the controls and opens it.
        /// </summary>
        private void Button3_Click(object sender, System.EventArgs e)
        {
            if (SerialPort1.IsOpen == true)
            {
                SerialPort1.Close();
                Button3.Text = "接続";
                // Disconnecting also ends file logging, so logging never stays on while the port
                // is closed.
                if (FileWrite == 1)
                {
                    Button4.Text = "ファイル保存";
                    Button4.BackColor = System.Drawing.SystemColors.Control;
                    FileWrite = 0;
                }
            }
            else
            {
                // SelectedItem is null when the port list was empty at load time.
                if (ComboBox1.SelectedItem == null)
                {
                    Interaction.MsgBox("シリアルポートが選択されていません。", MsgBoxStyle.OkOnly);
                    return;
                }

                // ポート名
                SerialPort1.PortName = ComboBox1.SelectedItem.ToString();


                // ボーレート
                if (RadioButton1.Checked == true)
                {
                    SerialPort1.BaudRate = 4800;
                }
                if (RadioButton2.Checked == true)
                {
                    SerialPort1.BaudRate = 9600;
                }
                if (RadioButton3.Checked == true)
                {
                    SerialPort1.BaudRate = 19200;
                }

                // データ長
                SerialPort1.DataBits = 8;

                // パリティチェック
                SerialPort1.Parity = System.IO.Ports.Parity.None;

                // ストップビット
                SerialPort1.StopBits = System.IO.Ports.StopBits.One;

                // The item text is compared, so renaming the "H/Wフロー" entry in Form1_Load would
                // silently select no flow control.
                if (Conversions.ToString(ComboBox2.SelectedItem) == "H/Wフロー")
                {
                    SerialPort1.Handshake = System.IO.Ports.Handshake.RequestToSend;
                }
                else
                {
                    SerialPort1.Handshake = System.IO.Ports.Handshake.None;
                }

                // UTF-8 applies both to the commands written and to the lines ReadLine decodes.
                SerialPort1.Encoding = System.Text.Encoding.UTF8;

                try
                {
                    SerialPort1.Close();
                    SerialPort1.Open();
                    SerialPort1.NewLine = "\r\n";
                    // Only reached if Open succeeded, so the button reads 切断 only while the port
                    // is really open.
                    Button3.Text = "切断";
                }
                catch (Exception ex)
                {
                    Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                }
            }
        }

        /// <summary>
        /// Toggles logging of received data to a file chosen by the user.
        /// </summary>
        private void Button4_Click(object sender, System.EventArgs e)

        {
            if (SerialPort1.IsOpen == false)
            {
                Interaction.MsgBox("接続ボタンが押されていません。", MsgBoxStyle.OkOnly);
                return;
            }

            if (FileWrite == 0)
            {

                DateTime nowTime = DateTime.Now;
                // The default name is the current local time as 14 digits in yyyyMMddHHmmss order
                // plus ".log".
                string saveTime = nowTime.ToString("yyyyMMddHHmmss");

                OpenFileDialog sfd = new OpenFileDialog();
                sfd.FileName = saveTime + ".log";
                // [ファイルの種類] ボックスに表示される選択肢を指定する
                sfd.InitialDirectory = "";
                sfd.Filter = "LOGファイル(*.log;*.log)|*.log;*.log|すべてのファイル(*.*)|*.*";
                sfd.FilterIndex = 1;
                sfd.Title = "保存するファイル名を入力してください";
                sfd.RestoreDirectory = true;
                // With CheckFileExists false the dialog also accepts a name that does not exist
                // yet, so a new log file can be chosen.
                sfd.CheckFileExists = false;
                sfd.CheckPathExists = true;

                //ダイアログを表示する。
                if (sfd.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    //ファイルへの書き込み開始
                    FileName = sfd.FileName;
                    FileWrite = 1;
                    Button4.Text = "データ\r\n保存中";
                    Button4.BackColor = System.Drawing.Color.Red;
                    // The text box is cleared at the start because RcvDataToTextBox writes its
                    // whole content to the file.
                    RcvTextBox.Clear();
                }
                else
                {
                    FileWrite = 0;
                    Button4.Text = "データ保存";
                    Button4.BackColor = System.Drawing.SystemColors.Control;

                }
            }
            else
            {
                // Stopping only clears the flag; the file keeps whatever was last written to it.
                FileWrite = 0;
                Button4.Text = "データ保存";
                Button4.BackColor = System.Drawing.SystemColors.Control;
            }
        }


        private void SerialPort1_DataReceived(object sender, System.IO.Ports.SerialDataReceivedEventArgs e)
        {
                        
            // The event can still fire after Button3 has closed the port, so reading is skipped
            // then.
            if (SerialPort1.IsOpen == false)
            {
                return;
            }

            try
            {
                while (SerialPort1.BytesToRead != 0)
                {
                    // ReadLine waits for the "\r\n" set as NewLine, so a partial line is read once
                    // its terminator arrives. Every line already buffered is read in this event.
                    string data = SerialPort1.ReadLine();
                    // DataReceived runs on a worker thread, so the text box is only touched on the
                    // UI thread. BeginInvoke does not wait for it, so Close on the UI thread cannot
                    // wait on this handler while the handler waits on the UI thread.
                    this.BeginInvoke(new Delegate_RcvDataToTextBox(RcvDataToTextBox), new object[] { data });
                }
            }
            catch (Exception ex)
            {
                // Errors from reading or posting are shown in a message box from this worker
                // thread; later DataReceived events still run.
                Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
            }
        }

        /// <summary>
        /// Has the same signature as RcvDataToTextBox, so BeginInvoke can carry each line as a
        /// one-item object array.
        /// </summary>
        delegate void Delegate_RcvDataToTextBox(string data);

        //受信データを表示
        private void RcvDataToTextBox(string data)
        {
            //受信データを表示
            if (data != null)
            {
                // ReadLine strips the CRLF terminator, so it is added again to keep one received
                // line per text box line.
                RcvTextBox.AppendText(data);
                RcvTextBox.AppendText("\r\n");

            }

            //ファイルへの書き込みフラグが立っていたら
            if (FileWrite == 1)
            {
                // ファイルの保存＆text表示
                StreamWriter sw = new StreamWriter(FileName, false, System.Text.Encoding.Default);
                // The writer is opened with append false and given the whole text box content, so
                // the file is rewritten on every line; after lines "A" and "B" it holds
                // "A\r\nB\r\n", using Encoding.Default rather than the port's UTF-8.
                sw.Write(RcvTextBox.Text);
                // ライターのクローズ
                sw.Close();
            }
        }


        /// <summary>
        /// Setting BaudRate here applies to the SerialPort at once, including while it is open, and
        /// also decides the value Button3 uses if no radio button is checked.
        /// </summary>
        private void RadioButton1_Click(object sender, System.EventArgs e)
        {
            RadioButton1.Select();
            SerialPort1.BaudRate = 4800;
        }

        private void RadioButton2_Click(object sender, System.EventArgs e)
        {
            RadioButton2.Select();
            SerialPort1.BaudRate = 9600;
        }

        private void RadioButton3_Click(object sender, System.EventArgs e)
        {
            RadioButton3.Select();
            SerialPort1.BaudRate = 19200;
        }

        private void ComboBox1_Click(object sender, System.EventArgs e)
        {

            // Only shows a warning; PortName is read only in Button3_Click, so a new selection
            // does nothing until the next connect.
            if (SerialPort1.IsOpen == true)
            {
                Interaction.MsgBox("シリアル接続中は変更できません。", MsgBoxStyle.OkOnly);
                return;
            }
        }

        private void ComboBox2_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            // Index 0 is "なし"; any other index means RTS/CTS hardware flow control, and the change
            // applies to the port at once.
            if (ComboBox2.SelectedIndex == 0)
            {
                SerialPort1.Handshake = System.IO.Ports.Handshake.None;
            }
            else
            {
                SerialPort1.Handshake = System.IO.Ports.Handshake.RequestToSend;
            }
        }

        private void TextBox1_TextChanged(object sender, System.EventArgs e)
        {

        }

        /// <summary>
        /// Toggles printing: when stopped it sends the start command for the current PrintSpeed,
        /// when printing it sends the stop command ":[".
        /// </summary>
        private void Button5_Click(object sender, System.EventArgs e)
        {
            string send_string;
            send_string = ":\\";

            if (SerialPort1.IsOpen == false)
            {
                Interaction.MsgBox("接続ボタンが押されていません。", MsgBoxStyle.OkOnly);
                return;
            }

            //印字中でない
            if (PrintFlag == 0)
            {
                // Maps the speed to its command, for example PrintSpeed 60 sends ":]"; any other
                // value falls to default and keeps the initial ":\\", the 40 mm command.
                switch (PrintSpeed)
                {
                    case 40:
                        send_string = ":\\";
                        break;
                    case 60:
                        send_string = ":]";
                        break;
                    case 80:
                        send_string = ":^";
                        break;
                    case 120:
                        send_string = ":_";
                        break;
                    default:
                        break;
                }

                if (string.IsNullOrEmpty(send_string))
                {
                    return;
                }
                else
                {
                    try
                    {
                        SerialPort1.NewLine = "\r\n";
                        SerialPort1.WriteLine(send_string);
                    }
                    catch (Exception ex)
                    {
                        Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                        // Returning here leaves the button text and PrintFlag unchanged, so the
                        // display only shows printing after a successful write.
                        return;
                    }
                }


                Button5.Text = "印字中";
                Button5.BackColor = System.Drawing.Color.Green;
                PrintFlag = 1;
            }
            else
            {
                // While fast-feed is running no stop command is sent; only PrintFlag is cleared,
                // so when Button6 ends the feed it sends ":[" instead of resuming printing.
                if (FeedFlag == 0)     //早送中でなかったら
                {
                    send_string = ":[";

                    if (string.IsNullOrEmpty(send_string))
                    {
                        return;
                    }
                    else
                    {
                        try
                        {
                            SerialPort1.NewLine = "\r\n";
                            SerialPort1.WriteLine(send_string);
                        }
                        catch (Exception ex)
                        {
                            Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                            return;
                        }
                    }
                }

                Button5.Text = "印字停止中";
                Button5.BackColor = System.Drawing.SystemColors.Control;
                PrintFlag = 0;
            }
        }

        /// <summary>
        /// Toggles fast-feed: when off it sends ":`"; when on it ends the feed and returns the
        /// device to the state PrintFlag records.
        /// </summary>
        private void Button6_Click(object sender, System.EventArgs e)
        {
            string send_string;
            send_string = ":[";

            if (SerialPort1.IsOpen == false)
            {
                Interaction.MsgBox("接続ボタンが押されていません。", MsgBoxStyle.OkOnly);
                return;
            }

            if (FeedFlag == 0)
            {
                send_string = ":`";

                if (string.IsNullOrEmpty(send_string))
                {
                    return;
                }
                else
                {
                    try
                    {
                        SerialPort1.NewLine = "\r\n";
                        SerialPort1.WriteLine(send_string);
                    }
                    catch (Exception ex)
                    {
                        Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                        return;
                    }
                }

                Button6.Text = "早送中";
                Button6.BackColor = System.Drawing.Color.Blue;
                FeedFlag = 1;
            }
            else
            {
                // Not printing means the feed ends with ":["; while printing, the current speed
                // command is sent again, so with PrintSpeed 80 ending the feed sends ":^" and
                // printing continues.
                if (PrintFlag == 0)
                {
                    send_string = ":[";
                }
                else
                {
                    switch (PrintSpeed)
                    {
                        case 40:
                            send_string = ":\\";
                            break;
                        case 60:
                            send_string = ":]";
                            break;
                        case 80:
                            send_string = ":^";
                            break;
                        case 120:
                            send_string = ":_";
                            break;
                        default:
                            break;
                    }
                }

                if (string.IsNullOrEmpty(send_string))
                {
                    return;
                }
                else
                {
                    try
                    {
                        SerialPort1.NewLine = "\r\n";
                        SerialPort1.WriteLine(send_string);
                    }
                    catch (Exception ex)
                    {
                        Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                        return;
                    }
                }

                Button6.Text = "早送停止中";
                Button6.BackColor = System.Drawing.SystemColors.Control;
                FeedFlag = 0;
            }
        }

        private void GroupBox2_Enter(object sender, System.EventArgs e)
        {

        }

        /// <summary>
        /// PrintSpeed is updated even during fast-feed; the message only says it is not sent now,
        /// and Button6 sends the new speed when the feed ends if printing is on.
        /// </summary>
        private void RadioButton4_Click(object sender, System.EventArgs e)
        {
            RadioButton4.Select();
            PrintSpeed = 40;

            if (FeedFlag == 1)
            {
                Interaction.MsgBox("早送り中は反映されません。", MsgBoxStyle.OkOnly);
            }
            else
            {
                // When not printing nothing is sent; the new speed is used by the next Button5
                // start.
                if (PrintFlag == 1)
                {
                    string send_string = ":\\";

                    // A closed port skips the send without a message, unlike the buttons, which
                    // warn first.
                    if (SerialPort1.IsOpen == true)
                    {
                        try
                        {
                            SerialPort1.NewLine = "\r\n";
                            SerialPort1.WriteLine(send_string);
                        }
                        catch (Exception ex)
                        {
                            Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                        }
                    }
                }
            }

        }

        /// <summary>
        /// Same as RadioButton4_Click, for 60 mm and the ":]" command.
        /// </summary>
        private void RadioButton5_Click(object sender, System.EventArgs e)
        {
            RadioButton5.Select();
            PrintSpeed = 60;

            if (FeedFlag == 1)
            {
                Interaction.MsgBox("早送り中は反映されません。", MsgBoxStyle.OkOnly);
            }
            else
            {
                if (PrintFlag == 1)
                {
                    string send_string = ":]";

                    if (SerialPort1.IsOpen == true)
                    {
                        try
                        {
                            SerialPort1.NewLine = "\r\n";
                            SerialPort1.WriteLine(send_string);
                        }
                        catch (Exception ex)
                        {
                            Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same as RadioButton4_Click, for 80 mm and the ":^" command.
        /// </summary>
        private void RadioButton6_Click(object sender, System.EventArgs e)
        {
            RadioButton6.Select();
            PrintSpeed = 80;
            if (FeedFlag == 1)
            {
                Interaction.MsgBox("早送り中は反映されません。", MsgBoxStyle.OkOnly);
            }
            else
            {
                if (PrintFlag == 1)
                {
                    string send_string = ":^";
                    if (SerialPort1.IsOpen == true)
                    {
                        try
                        {
                            SerialPort1.NewLine = "\r\n";
                            SerialPort1.WriteLine(send_string);
                        }
                        catch (Exception ex)
                        {
                            Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same as RadioButton4_Click, for 120 mm and the ":_" command.
        /// </summary>
        private void RadioButton7_Click(object sender, System.EventArgs e)
        {
            RadioButton7.Select();
            PrintSpeed = 120;

            if (FeedFlag == 1)
            {
                Interaction.MsgBox("早送り中は反映されません。", MsgBoxStyle.OkOnly);
            }
            else
            {
                if (PrintFlag == 1)
                {
                    string send_string = ":_";
                    if (SerialPort1.IsOpen == true)
                    {
                        try
                        {
                            SerialPort1.NewLine = "\r\n";
                            SerialPort1.WriteLine(send_string);
                        }
                        catch (Exception ex)
                        {
                            Interaction.MsgBox(ex.Message, MsgBoxStyle.OkOnly);
                        }
                    }
                }
            }
        }
    }
}
