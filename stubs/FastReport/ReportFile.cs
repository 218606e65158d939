// Stand-in for what the report engines (FastReport, Crystal Reports) print: a shown or printed
// report appends its name, every parameter with its value and every data row it was given to
// reports.txt beside the program, so the printed values can be read.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Reflection;
using System.Text;

namespace ReportStandIn
{
    internal sealed class ReportRecord
    {
        public static string FilePath
        {
            get { return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "reports.txt"); }
        }

        public string Name = "";
        readonly List<KeyValuePair<string, object>> parameters = new List<KeyValuePair<string, object>>();
        readonly List<string> rows = new List<string>();

        /// <summary>The report's file name from a path written with \ or /.</summary>
        public void SetNameFromPath(string path)
        {
            string p = path ?? "";
            Name = p.Substring(Math.Max(p.LastIndexOf('\\'), p.LastIndexOf('/')) + 1);
        }

        /// <summary>A parameter set again keeps its place and takes the new value.</summary>
        public void SetParameter(string name, object value)
        {
            int i = parameters.FindIndex(p => string.Equals(p.Key, name, StringComparison.OrdinalIgnoreCase));
            var entry = new KeyValuePair<string, object>(name, value);
            if (i >= 0) parameters[i] = entry; else parameters.Add(entry);
        }

        public void SetRows(object source)
        {
            rows.Clear();
            if (source is DataSet ds)
                foreach (DataTable t in ds.Tables) AddTable(t);
            else if (source is DataTable dt)
                AddTable(dt);
            else if (source is IEnumerable items)
                foreach (object item in items) rows.Add(Describe(item));
        }

        void AddTable(DataTable t)
        {
            foreach (DataRow r in t.Rows)
            {
                var sb = new StringBuilder();
                foreach (DataColumn c in t.Columns) sb.Append(sb.Length > 0 ? ", " : "").Append(c.ColumnName).Append('=').Append(Text(r[c]));
                rows.Add(sb.ToString());
            }
        }

        static string Describe(object item)
        {
            var sb = new StringBuilder();
            Type type = item.GetType();
            foreach (MemberInfo m in type.GetMembers(BindingFlags.Public | BindingFlags.Instance))
            {
                object v;
                if (m is FieldInfo f) v = f.GetValue(item);
                else if (m is PropertyInfo p && p.CanRead && p.GetIndexParameters().Length == 0) v = p.GetValue(item, null);
                else continue;
                sb.Append(sb.Length > 0 ? ", " : "").Append(m.Name).Append('=').Append(Text(v));
            }
            return sb.ToString();
        }

        static string Text(object v)
        {
            return v == null || v is DBNull ? "" : Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>The record as it goes to the file; how says what was done (shown, printed).</summary>
        public string Format(string how)
        {
            var sb = new StringBuilder();
            sb.AppendLine("=== " + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + how + " " + Name);
            foreach (var p in parameters) sb.AppendLine("  " + p.Key + " = " + Text(p.Value));
            for (int i = 0; i < rows.Count; i++) sb.AppendLine("  row " + (i + 1) + ": " + rows[i]);
            return sb.ToString();
        }

        public string Write(string how)
        {
            string text = Format(how);
            File.AppendAllText(FilePath, text, new UTF8Encoding(false));
            return text;
        }
    }
}
