using System;
using System.Diagnostics;
using System.Reflection;
using System.Security.Principal;

using BRILAVAN.CommonClasses;

namespace COMEventHandler
{
    /// <summary>
    /// On Windows Vista and later the registry and QuickBooks' subscriptions need administrator
    /// rights: a run without them starts the program again elevated with the same arguments.
    /// </summary>
    public class VistaTools
    {
        internal static VistaTools instance = null;

        public static VistaTools getInstance()
        {
            if (instance == null)
                instance = new VistaTools();
            return instance;
        }

        public bool isVista()
        {
            OperatingSystem os = Environment.OSVersion;
            return os.Platform == PlatformID.Win32NT && os.Version.Major >= 6;
        }

        /// <summary>
        /// True when this run must stop because an elevated copy was started in its place. The
        /// registration switches pass true and go on whatever the answer.
        /// </summary>
        public virtual bool vistaModeCheck(bool registration, string[] args)
        {
            if (!this.isVista() || new WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator))
                return false;
            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Not elevated: starting again as administrator");
            ProcessStartInfo start = new ProcessStartInfo(Assembly.GetExecutingAssembly().Location, "\"" + String.Join("\" \"", args) + "\"");
            start.Verb = "runas";
            start.UseShellExecute = true;
            Process.Start(start);
            return true;
        }
    }
}
