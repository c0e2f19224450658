// Stand-in for Windows' scripting runtime (ProgId Scripting.FileSystemObject): GetDrive(x)
// .SerialNumber is a stable number read from this machine's id, the same in every run.
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace Scripting
{
    [ProgId("Scripting.FileSystemObject")]
    public class FileSystemObject
    {
        public Drive GetDrive(string driveSpec)
        {
            return new Drive();
        }
    }

    public class Drive
    {
        public int SerialNumber
        {
            get
            {
                string id = File.Exists("/etc/machine-id") ? File.ReadAllText("/etc/machine-id").Trim() : Environment.MachineName;
                int serial = 17;
                foreach (char c in id)
                    serial = unchecked(serial * 31 + c);
                return serial;
            }
        }
    }
}
