// Shared by the card-reader and check-reader stand-ins: the input a device would deliver is
// read from a file named by an environment variable; each new write of the file is one read.
using System;
using System.IO;

namespace Controls
{
    internal sealed class DeviceFile
    {
        private readonly string variable;
        private DateTime delivered = DateTime.MinValue;

        public DeviceFile(string variable) { this.variable = variable; }

        /// <summary>The file's text if it was written since the last read, else null.</summary>
        public string TakeNew()
        {
            string path = Environment.GetEnvironmentVariable(variable);
            if (string.IsNullOrEmpty(path) || !File.Exists(path)) return null;
            DateTime written = File.GetLastWriteTimeUtc(path);
            if (written <= delivered) return null;
            string text = File.ReadAllText(path).TrimEnd('\r', '\n');
            if (text.Length == 0) return null;
            delivered = written;
            return text;
        }
    }
}
