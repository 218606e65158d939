using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace DmsTests
{
    // Shared by the Crs and BRADETO tests: a club database of the test's own through the SQL Server
    // stand-in (tables from 004_MC/db/SVW.sql), and the dialogs the connectors open modally.
    static class Club
    {
        public static string Conn(string db)
        {
            return "Data Source=127.0.0.1,1433;Initial Catalog=" + db + ";User ID=sa;Password=Club2026";
        }

        // Creates the club tables and empties those the connectors write.
        public static void Load(string db)
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(dir, "004_MC/db/SVW.sql"))) dir = Path.GetDirectoryName(dir);
            foreach (string batch in Regex.Split(File.ReadAllText(Path.Combine(dir, "004_MC/db/SVW.sql")), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                if (batch.Trim() != "") Sql(db, batch);
            Sql(db, "delete from tb_carpp; delete from tb_crmcxdl; delete from tb_cllx; delete from tb_xllx; delete from tb_zgxx");
        }

        public static DataTable Sql(string db, string sql)
        {
            using (var da = new SqlDataAdapter(sql, Conn(db)))
            {
                var dt = new DataTable();
                da.Fill(dt);
                return dt;
            }
        }

        // The rows' values, sorted: "a,b|c,d".
        public static string Rows(DataTable dt, params string[] cols)
        {
            return string.Join("|", dt.Rows.Cast<DataRow>().Select(r => string.Join(",", cols.Select(c => Convert.ToString(r[c]).Trim()))).OrderBy(s => s));
        }

        // Runs action; a register form it opens gets server, database, user and password typed in
        // (when given) and its 注册 button pressed, once; every other modal box is closed.
        public static void Modal(Action action, params string[] dms)
        {
            var done = new HashSet<Form>();
            using (var t = new Timer { Interval = 100 })
            {
                t.Tick += (s, e) =>
                {
                    foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal && !done.Contains(f)).ToList())
                    {
                        done.Add(f);
                        if (f.Name != "frmRegisterDMS" || dms.Length == 0) { f.Close(); continue; }
                        Fill(f, dms);
                        // pressed after this tick returns, so the timer goes on closing the boxes the click opens
                        f.BeginInvoke(new Action(() => ((Button)f.Controls.Find("btnRegist", true)[0]).PerformClick()));
                    }
                };
                t.Start();
                action();
            }
        }

        // Shows the register form, types server, database, user and password and presses 注册.
        public static void Register(Form form, string[] dms)
        {
            form.Show();
            Fill(form, dms);
            Modal(() => ((Button)form.Controls.Find("btnRegist", true)[0]).PerformClick());
        }

        static void Fill(Form f, string[] dms)
        {
            string[] boxes = { "txtServer", "txtDatabase", "txtUser", "txtPassword" };
            for (int i = 0; i < boxes.Length; i++) f.Controls.Find(boxes[i], true)[0].Text = dms[i];
        }
    }
}
