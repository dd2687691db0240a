// Stand-in for the part of the host that raises SerialPort.DataReceived. On Windows the framework
// raises the event itself; Mono on Linux never does. This launcher invokes the entry point of the
// program given to it and, every 50 ms on a background thread, raises DataReceived through
// SerialPort's own OnDataReceived for each open SerialPort held in a field of an open form that has
// bytes to read.
using System;
using System.IO.Ports;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

public static class Launcher
{
    [STAThread]
    static void Main(string[] args)
    {
        MethodInfo entryPoint = Assembly.LoadFrom(args[0]).EntryPoint;
        new Thread(() =>
        {
            while (true)
            {
                Thread.Sleep(50);
                foreach (Form form in Application.OpenForms.Cast<Form>().ToArray())
                {
                    foreach (FieldInfo field in form.GetType().GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic))
                    {
                        if (field.GetValue(form) is SerialPort port && port.IsOpen && port.BytesToRead > 0)
                        {
                            RaiseDataReceived(port);
                        }
                    }
                }
            }
        }) { IsBackground = true }.Start();
        entryPoint.Invoke(null, null);
    }

    public static void RaiseDataReceived(SerialPort port)
    {
        object e = Activator.CreateInstance(typeof(SerialDataReceivedEventArgs), BindingFlags.Instance | BindingFlags.NonPublic, null, new object[] { SerialData.Chars }, null);
        typeof(SerialPort).GetMethod("OnDataReceived", BindingFlags.Instance | BindingFlags.NonPublic, null, new[] { typeof(SerialDataReceivedEventArgs) }, null).Invoke(port, new[] { e });
    }
}
