// Stand-in for Excel driven through its COM interop (namespace Excel): Workbooks.Open reads
// the workbook file with ExcelDataReader (.xls and .xlsx) and the worksheets give their cell
// values as Excel would (Double for numbers, String for text, Nothing for an empty cell).
// Only the members the program calls are here.
using System;
using System.Collections.Generic;
using System.IO;
using ExcelDataReader;

namespace Excel
{
    public class Application
    {
        public Workbooks Workbooks { get; } = new Workbooks();

        /// <summary>
        /// Quit does nothing, as no Excel process is started.
        /// </summary>
        public void Quit()
        {
        }
    }

    public class ApplicationClass : Application
    {
    }

    public class Workbooks
    {
        /// <summary>
        /// All optional arguments are ignored, where Excel honours them, and the file is read whole
        /// and closed before this returns.
        /// </summary>
        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null, object Format = null,
            object Password = null, object WriteResPassword = null, object IgnoreReadOnlyRecommended = null,
            object Origin = null, object Delimiter = null, object Editable = null, object Notify = null,
            object Converter = null, object AddToMru = null, object Local = null, object CorruptLoad = null)
        {
            var sheets = new List<Worksheet>();
            using (FileStream stream = File.Open(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (IExcelDataReader reader = ExcelReaderFactory.CreateReader(stream))
            {
                do
                {
                    var rows = new List<object[]>();
                    while (reader.Read())
                    {
                        var row = new object[reader.FieldCount];
                        for (int c = 0; c < row.Length; c++) row[c] = reader.GetValue(c);
                        rows.Add(row);
                    }
                    sheets.Add(new Worksheet(reader.Name, rows));
                } while (reader.NextResult());
            }
            return new Workbook(new Sheets(sheets));
        }
    }

    public class Workbook
    {
        internal Workbook(Sheets sheets) { Worksheets = sheets; }

        public Sheets Worksheets { get; }

        /// <summary>
        /// Nothing is saved, whatever SaveChanges says.
        /// </summary>
        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
        }
    }

    /// <summary>Worksheets by number from 1, or by name.</summary>
    public class Sheets
    {
        readonly List<Worksheet> list;
        internal Sheets(List<Worksheet> list) { this.list = list; }

        public object this[object Index]
        {
            get
            {
                // A sheet name not found gives null here, while Excel raises an error.
                if (Index is string name) return list.Find(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase));
                return list[Convert.ToInt32(Index) - 1];
            }
        }
    }

    public class Worksheet
    {
        readonly List<object[]> rows;
        internal Worksheet(string name, List<object[]> rows) { Name = name; this.rows = rows; Cells = new Range(this, 0, 0); }

        public string Name { get; }

        /// <summary>All cells; Cells(row, column) counts both from 1.</summary>
        public Range Cells { get; }

        internal object ValueAt(int row, int column)
        {
            if (row < 1 || column < 1 || row > rows.Count || column > rows[row - 1].Length) return null;
            object v = rows[row - 1][column - 1];
            return v is DBNull ? null : v;
        }
    }

    public class Range
    {
        readonly Worksheet sheet;
        readonly int row, column;
        internal Range(Worksheet sheet, int row, int column) { this.sheet = sheet; this.row = row; this.column = column; }

        public Range this[object RowIndex, object ColumnIndex]
        {
            get { return new Range(sheet, row + Convert.ToInt32(RowIndex) - (row > 0 ? 1 : 0), column + Convert.ToInt32(ColumnIndex) - (column > 0 ? 1 : 0)); }
        }

        public object Value
        {
            get { return sheet.ValueAt(row, column); }
        }
    }
}
