using System;
using System.Configuration;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace VALRABEX
{
    // Starts frmDataCollection on the club database named by the "SVW" connection string of
    // DataCollection.exe.config; the form uses its tables by bare name.
    static class Program
    {
        [STAThread]
        static void Main()
        {
            PublicClass.ConnectString = ConfigurationManager.ConnectionStrings["SVW"].ConnectionString;
            PublicClass.strDBName = new SqlConnectionStringBuilder(PublicClass.ConnectString).InitialCatalog;
            Application.EnableVisualStyles();
            // It goes to the tray (off the taskbar) as it loads; starting it off the taskbar spares Mono
            // a re-creation of the window while it is being shown, which never returns without a
            // window manager.
            Application.Run(new frmDataCollection { ShowInTaskbar = false });
        }
    }
}
