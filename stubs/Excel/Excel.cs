// Stand-in for Excel's automation server (ProgId "Excel.Application") and the one interop enum
// the library names. Workbooks are read with ExcelDataReader (.xlsx, .xlsm) or as .csv; cells are
// held in memory and nothing is written back, as the library only reads its register.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using ExcelDataReader;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlDirection
    {
        xlDown = -4121,
        xlToLeft = -4159,
        xlToRight = -4161,
        xlUp = -4162
    }
}

namespace ExcelStandIn
{
    [ComVisible(true)]
    [ProgId("Excel.Application")]
    public class ExcelApplication : Com.IAutomationObject
    {
        public Workbooks Workbooks { get; }
        public bool UserControl { get; set; }
        public string UserName { get; set; } = Environment.UserName;
        public bool Running { get; private set; } = true;
        public ExcelApplication Application => this;

        public ExcelApplication() { Workbooks = new Workbooks(); }

        /// <summary>
        /// Quit only empties Workbooks and sets the stub's own Running flag, so the object stays
        /// usable; in Excel, Quit closes the application.
        /// </summary>
        public void Quit()
        {
            Workbooks.Clear();
            Running = false;
        }
    }

    public class Workbooks : IEnumerable
    {
        private readonly List<Workbook> books = new List<Workbook>();
        internal Workbooks() { }

        public int Count => books.Count;
        public IEnumerator GetEnumerator() => books.ToList().GetEnumerator();
        internal void Clear() => books.Clear();
        internal void Remove(Workbook book) => books.Remove(book);

        public Workbook Open(string Filename)
        {
            var book = new Workbook(this, Filename);
            books.Add(book);
            return book;
        }
    }

    public class Workbook : Com.IAutomationObject
    {
        private readonly Workbooks owner;
        public string Name { get; }
        public List<Worksheet> Sheets { get; } = new List<Worksheet>();

        internal Workbook(Workbooks owner, string path)
        {
            this.owner = owner;
            Name = Path.GetFileName(path);
            if (Path.GetExtension(path).Equals(".csv", StringComparison.OrdinalIgnoreCase))
            {
                // Every CSV cell stays a string, and an empty one becomes null, whereas Excel
                // turns numeric text into numbers when it opens a CSV.
                var rows = File.ReadAllLines(path).Select(SplitCsv).ToList();
                Sheets.Add(new Worksheet(Path.GetFileNameWithoutExtension(path), rows));
                return;
            }
            using (var stream = File.Open(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var reader = ExcelReaderFactory.CreateReader(stream))
            {
                do
                {
                    var rows = new List<object[]>();
                    while (reader.Read())
                    {
                        var row = new object[reader.FieldCount];
                        for (int i = 0; i < row.Length; i++) row[i] = reader.GetValue(i);
                        rows.Add(row);
                    }
                    Sheets.Add(new Worksheet(reader.Name, rows));
                } while (reader.NextResult());
            }
        }

        private static object[] SplitCsv(string line)
        {
            var cells = new List<object>();
            var cell = new System.Text.StringBuilder();
            bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                char c = line[i];
                if (quoted && c == '"' && i + 1 < line.Length && line[i + 1] == '"') { cell.Append('"'); i++; }
                else if (c == '"') quoted = !quoted;
                else if (c == ',' && !quoted) { cells.Add(cell.ToString()); cell.Clear(); }
                else cell.Append(c);
            }
            cells.Add(cell.ToString());
            return cells.Select(v => (string)v == "" ? null : v).ToArray();
        }

        /// <summary>
        /// An empty body: Excel refreshes the workbook's external data connections here, while this
        /// stub leaves the cells as first read.
        /// </summary>
        public void RefreshAll() { }

        /// <summary>
        /// SaveChanges is ignored and nothing is written, whereas Excel saves the workbook first
        /// when it is true; here the book is only dropped from its Workbooks list.
        /// </summary>
        public void Close(bool SaveChanges = false) => owner.Remove(this);
    }

    public class Worksheet : Com.IAutomationObject
    {
        // Excel 2007 and later sheet size.
        internal const int MaxRows = 1048576, MaxColumns = 16384;
        private readonly List<object[]> rows;
        public string Name { get; }

        internal Worksheet(string name, List<object[]> rows)
        {
            Name = name;
            this.rows = rows;
        }

        public Range Columns => new Range(this, 1, MaxColumns);
        public Range Rows => new Range(this, MaxRows, 1);

        public Range Cells(int RowIndex, int ColumnIndex) => new Range(this, RowIndex, ColumnIndex);

        internal object ValueAt(int row, int column)
        {
            if (row < 1 || row > rows.Count) return null;
            var cells = rows[row - 1];
            return column >= 1 && column <= cells.Length ? cells[column - 1] : null;
        }

        internal bool Used(int row, int column)
        {
            var value = ValueAt(row, column);
            return value != null && value.ToString() != "";
        }
    }

    public class Range
    {
        private readonly Worksheet sheet;
        public int Row { get; }
        public int Column { get; }

        internal Range(Worksheet sheet, int row, int column)
        {
            this.sheet = sheet;
            Row = row;
            Column = column;
        }

        /// <summary>For Columns and Rows: how many the sheet has.</summary>
        public int Count => Row == Worksheet.MaxRows ? Worksheet.MaxRows : Worksheet.MaxColumns;

        public object Value => sheet.ValueAt(Row, Column);

        /// <summary>
        /// As Ctrl+arrow: inside a run of used cells, to the run's last cell; else to the next used
        /// cell, or the sheet's edge when there is none.
        /// </summary>
        public Range End(Microsoft.Office.Interop.Excel.XlDirection Direction)
        {
            int dr = 0, dc = 0;
            switch (Direction)
            {
                case Microsoft.Office.Interop.Excel.XlDirection.xlToLeft: dc = -1; break;
                case Microsoft.Office.Interop.Excel.XlDirection.xlToRight: dc = 1; break;
                case Microsoft.Office.Interop.Excel.XlDirection.xlUp: dr = -1; break;
                default: dr = 1; break;
            }
            int r = Row, c = Column;
            bool inRun = sheet.Used(r, c) && sheet.Used(r + dr, c + dc);
            while (r + dr >= 1 && c + dc >= 1 && r + dr <= Worksheet.MaxRows && c + dc <= Worksheet.MaxColumns)
            {
                r += dr; c += dc;
                if (inRun ? !sheet.Used(r + dr, c + dc) : sheet.Used(r, c)) break;
            }
            return new Range(sheet, r, c);
        }
    }
}
