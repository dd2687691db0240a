// Runs the real Form1 shown on the display, on a UI thread of its own, and the recorder's end of a
// pseudo-terminal pair that socat makes, the monitor's end linked as a /dev/ttyUSB port.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using RENTAREL_Serial_Monitor3;

sealed class Bench : IDisposable
{
    static int count;
    public readonly string PortName = "/dev/ttyUSB" + (200 + Interlocked.Increment(ref count));
    readonly SerialPort recorder;
    public Form1 Form { get; private set; }
    readonly string recorderName;
    readonly Process socat;
    readonly Thread ui;

    public Bench()
    {
        recorderName = Path.Combine(Path.GetTempPath(), Path.GetFileName(PortName) + ".recorder");
        RemoveLinks();
        socat = Process.Start("socat", "pty,raw,echo=0,link=" + PortName + " pty,raw,echo=0,link=" + recorderName);
        while (!File.Exists(PortName) || !File.Exists(recorderName))
        {
            Thread.Sleep(20);
        }
        recorder = new SerialPort(recorderName);
        recorder.Open();
        var shown = new ManualResetEventSlim();
        ui = new Thread(() =>
        {
            Form = new Form1();
            Form.Shown += (s, e) => shown.Set();
            Application.Run(Form);
        });
        ui.Start();
        shown.Wait();
    }

    public T On<T>(Func<T> read)
    {
        return (T)Form.Invoke(read);
    }

    // Clicks the control on the UI thread and answers each modal window it opens: a message box is
    // closed, a file dialog is given fileName and confirmed. Returns
    // what they showed: the message, or the file name that the dialog offered.
    public List<string> Click(Control control, string fileName = null)
    {
        var shown = new List<string>();
        MethodInfo onClick = typeof(Control).GetMethod("OnClick", BindingFlags.Instance | BindingFlags.NonPublic);
        IAsyncResult click = Form.BeginInvoke((Action)(() => onClick.Invoke(control, new object[] { EventArgs.Empty })));
        while (!click.IsCompleted)
        {
            Thread.Sleep(50);
            Form.Invoke((Action)(() =>
            {
                foreach (Form dialog in Application.OpenForms.Cast<Form>().Where(f => f != Form && f.Visible).ToArray())
                {
                    FieldInfo message = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic);
                    if (message != null)
                    {
                        shown.Add((string)message.GetValue(dialog));
                        dialog.Close();
                    }
                    else
                    {
                        var name = (ComboBox)dialog.ActiveControl;
                        shown.Add(name.Text);
                        name.Text = fileName;
                        ((Button)dialog.AcceptButton).PerformClick();
                    }
                }
            }));
        }
        Form.EndInvoke(click);
        return shown;
    }

    // The recorder sends text; once it has arrived, DataReceived is raised as the host would, and
    // the UI thread is waited for until it has shown what the handler handed it.
    public void Send(string text)
    {
        recorder.Write(text);
        while (On(() => Form.SerialPort1.BytesToRead) < text.Length)
        {
            Thread.Sleep(20);
        }
        Launcher.RaiseDataReceived(Form.SerialPort1);
        On(() => 0);
    }

    // What has arrived at the recorder's end since the last call.
    public string Received()
    {
        Thread.Sleep(300);
        // Mono's ReadExisting waits for data when none is there.
        return recorder.BytesToRead == 0 ? "" : recorder.ReadExisting();
    }

    public void Dispose()
    {
        Form.Invoke((Action)Form.Close);
        ui.Join();
        recorder.Close();
        socat.Kill();
        socat.WaitForExit();
        RemoveLinks();
    }

    // socat, ended by a kill signal, leaves its links behind.
    void RemoveLinks()
    {
        File.Delete(PortName);
        File.Delete(recorderName);
    }
}
