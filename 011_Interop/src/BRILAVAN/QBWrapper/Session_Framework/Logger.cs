using System;
using System.IO;
using System.Reflection;
using Microsoft.Win32;

namespace BRILAVAN.QBWrapper.Session_Framework
{
    /// <summary>
    /// How much the Logger writes: a level writes its own messages and the more severe ones.
    /// </summary>
    public enum ENLogLevel
    {
        CRITICAL,
        ERROR,
        INFO
    }

    /// <summary>
    /// The program's own log, BRILAVAN.QBWrapper.log beside the executable. The level and the
    /// file size come from the values LogLevel and LogFileSize under Defaults.REG_KEY, else from
    /// Defaults; a file grown past its size is started again.
    /// </summary>
    public class Logger
    {
        private static Logger instance = null;
        private string _path = Path.ChangeExtension(Assembly.GetExecutingAssembly().Location, ".log");
        private ENLogLevel _level = Defaults.DEFAULT_LOG_LEVEL;
        private int _fileSize = Defaults.DEFAULT_LOG_FILESIZE;

        private Logger()
        {
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(Defaults.REG_KEY))
            {
                if (key == null)
                    return;
                Enum.TryParse(Convert.ToString(key.GetValue("LogLevel", this._level)), out this._level);
                this._fileSize = Math.Min(Convert.ToInt32(key.GetValue("LogFileSize", this._fileSize)), Defaults.MAX_LOG_FILESIZE);
            }
        }

        public static Logger getInstance()
        {
            if (instance == null)
                instance = new Logger();
            return instance;
        }

        public void logInfo(string msg)
        {
            this.write(ENLogLevel.INFO, "", msg);
        }

        public void logError(string where, string msg)
        {
            this.write(ENLogLevel.ERROR, where, msg);
        }

        public void logCritical(string where, string msg)
        {
            this.write(ENLogLevel.CRITICAL, where, msg);
        }

        private void write(ENLogLevel level, string where, string msg)
        {
            if (level > this._level)
                return;
            try
            {
                FileInfo file = new FileInfo(this._path);
                if (file.Exists && file.Length > this._fileSize)
                    file.Delete();
                File.AppendAllText(this._path, String.Format("{0:s} {1} {2}: {3}{4}", DateTime.Now, level, where, msg, Environment.NewLine));
            }
            catch (IOException)
            {
                // A log that can't be written must not stop the program.
            }
        }
    }
}
