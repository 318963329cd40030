// Stand-in for WMI (System.Management), which Mono does not implement. Only the two classes the
// library reads are answered, from this machine: Win32_Processor (ProcessorId, built as Windows
// builds it: the CPUID feature bits then the processor signature, here read from /proc/cpuinfo)
// and Win32_NetworkAdapterConfiguration (IPEnabled, MacAddress, from the network interfaces).
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.NetworkInformation;
using System.Net.Sockets;

namespace System.Management
{
    public class ManagementClass
    {
        private readonly string path;
        public ManagementClass(string path) { this.path = path; }

        public ManagementObjectCollection GetInstances()
        {
            switch (path)
            {
                case "Win32_Processor": return new ManagementObjectCollection(Processors());
                case "Win32_NetworkAdapterConfiguration": return new ManagementObjectCollection(Adapters());
                default: throw new ManagementException("Invalid class " + path);
            }
        }

        // CPUID leaf 1 EDX bits, in bit order, as /proc/cpuinfo names them; null for reserved bits.
        private static readonly string[] EdxFlags =
        {
            "fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", null, "sep",
            "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", null, "dts", "acpi",
            "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"
        };

        private static IEnumerable<ManagementObject> Processors()
        {
            var info = new Dictionary<string, string>();
            if (File.Exists("/proc/cpuinfo"))
                foreach (var line in File.ReadLines("/proc/cpuinfo"))
                {
                    if (line.Trim() == "" && info.Count > 0) break;
                    int colon = line.IndexOf(':');
                    if (colon > 0) info[line.Substring(0, colon).Trim()] = line.Substring(colon + 1).Trim();
                }
            string id = "";
            if (info.TryGetValue("flags", out var flags) && int.TryParse(info["cpu family"], out var family)
                && int.TryParse(info["model"], out var model) && int.TryParse(info["stepping"], out var stepping))
            {
                var set = new HashSet<string>(flags.Split(' '));
                uint edx = 0;
                for (int bit = 0; bit < EdxFlags.Length; bit++)
                    if (EdxFlags[bit] != null && set.Contains(EdxFlags[bit])) edx |= 1u << bit;
                int baseFamily = Math.Min(family, 15);
                uint eax = (uint)(stepping | (model & 15) << 4 | baseFamily << 8 | (model >> 4) << 16 | (family - baseFamily) << 20);
                id = edx.ToString("X8") + eax.ToString("X8");
            }
            // One object is always given here, from the first processor block of /proc/cpuinfo.
            // WMI gives one Win32_Processor for each processor socket.
            yield return new ManagementObject(new Dictionary<string, object> { ["ProcessorId"] = id });
        }

        private static IEnumerable<ManagementObject> Adapters()
        {
            foreach (var nic in NetworkInterface.GetAllNetworkInterfaces())
            {
                var mac = nic.GetPhysicalAddress().GetAddressBytes();
                bool ip = nic.NetworkInterfaceType != NetworkInterfaceType.Loopback
                          && nic.GetIPProperties().UnicastAddresses.Any(a => a.Address.AddressFamily == AddressFamily.InterNetwork);
                yield return new ManagementObject(new Dictionary<string, object>
                {
                    ["IPEnabled"] = ip,
                    ["MacAddress"] = mac.Length == 0 ? null : string.Join(":", mac.Select(b => b.ToString("X2")))
                });
            }
        }
    }

    public class ManagementException : Exception
    {
        public ManagementException(string message) : base(message) { }
    }

    public class ManagementObjectCollection : IEnumerable
    {
        private readonly List<ManagementObject> items;
        internal ManagementObjectCollection(IEnumerable<ManagementObject> items) { this.items = items.ToList(); }
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class ManagementObject
    {
        public PropertyDataCollection Properties { get; }
        internal ManagementObject(Dictionary<string, object> values) { Properties = new PropertyDataCollection(values); }
    }

    public class PropertyDataCollection
    {
        private readonly Dictionary<string, object> values;
        internal PropertyDataCollection(Dictionary<string, object> values) { this.values = values; }
        /// <summary>
        /// An unknown property name throws the dictionary's KeyNotFoundException here. In
        /// System.Management, the indexer throws a ManagementException instead.
        /// </summary>
        public PropertyData this[string propertyName] => new PropertyData(values[propertyName]);
    }

    public class PropertyData
    {
        public object Value { get; }
        internal PropertyData(object value) { Value = value; }
    }
}
