/*
 * Starts the serial monitor by running Form1's message loop until the form closes.
 */
using System.Windows.Forms;

namespace RENTAREL_Serial_Monitor3
{
    static class Program
    {
        static void Main()
        {
            Application.Run(new Form1());
        }
    }
}
