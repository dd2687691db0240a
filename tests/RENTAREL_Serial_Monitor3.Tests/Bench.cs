// Runs the real Form1 shown on the display, on a UI thread of its own.
using System;
using System.Threading;
using System.Windows.Forms;
using RENTAREL_Serial_Monitor3;

sealed class Bench : IDisposable
{
    public Form1 Form { get; private set; }
    readonly Thread ui;

    public Bench()
    {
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

    public void Dispose()
    {
        Form.Invoke((Action)Form.Close);
        ui.Join();
    }
}
