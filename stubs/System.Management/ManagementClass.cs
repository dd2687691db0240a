// Stand-in for Windows Management Instrumentation (System.Management), a Windows host service that
// Mono does not provide. It answers only the Win32_SerialPort class, with the serial ports that
// SerialPort.GetPortNames lists on this machine.
using System.Collections.Generic;
using System.IO.Ports;
using System.Linq;

namespace System.Management
{
    public class ManagementClass
    {
        private readonly string path;

        public ManagementClass(string path)
        {
            this.path = path;
        }

        public ManagementObject[] GetInstances()
        {
            if (path != "Win32_SerialPort")
            {
                throw new NotSupportedException(path);
            }
            return SerialPort.GetPortNames().Select(port => new ManagementObject(new Dictionary<string, object>
            {
                { "DeviceID", port },
                { "Caption", "Serial Port (" + port + ")" },
            })).ToArray();
        }
    }

    public class ManagementObject
    {
        private readonly Dictionary<string, object> properties;

        internal ManagementObject(Dictionary<string, object> properties)
        {
            this.properties = properties;
        }

        public object GetPropertyValue(string propertyName)
        {
            return properties[propertyName];
        }
    }
}
