/*
 * Appends a timestamped line with title and detail to ErrorLog.txt in the program's base folder.
 */
using System;
using System.IO;

namespace DBUtility
{
    public static class PubConstant
    {
        /// <summary>Appends the error to ErrorLog.txt beside the program.</summary>
        public static void WriteErrorTextNew(string title, string detail)
        {
            // A failed write is swallowed, so logging cannot raise an error in the caller.
            try
            {
                File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ErrorLog.txt"),
                    DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " [" + title + "] " + detail + "\r\n");
            }
            catch
            {
            }
        }
    }
}
