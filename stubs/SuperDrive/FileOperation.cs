// Stands in for SuperDrive.Common.FileOperation of the outside SuperDrive library: SetAutoRun
// registers (or removes) a program to start when the user logs in. Windows keeps that list in the
// registry key Software\Microsoft\Windows\CurrentVersion\Run; Mono keeps its registry in files.
using System.IO;
using Microsoft.Win32;

namespace SuperDrive.Common
{
    public static class FileOperation
    {
        public static void SetAutoRun(string fileName, bool isAutoRun)
        {
            using (RegistryKey run = Registry.CurrentUser.CreateSubKey(@"Software\Microsoft\Windows\CurrentVersion\Run"))
            {
                string name = Path.GetFileNameWithoutExtension(fileName);
                if (isAutoRun)
                    run.SetValue(name, "\"" + fileName + "\"");
                else
                    run.DeleteValue(name, false);
            }
        }
    }
}
