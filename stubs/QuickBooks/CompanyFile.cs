// Part of the stand-ins for the accounting programs (stubs/QuickBooks, stubs/Peachtree, stubs/MYOB;
// each compiles this file): a company's records, kept in one small XML file per company, a table
// per kind of record, each record with the program's own ID (a number counted per kind) in the
// column the program names.
using System;
using System.Data;
using System.IO;

namespace StandIns
{
    internal sealed class CompanyFile
    {
        private readonly string file;
        private readonly string idColumn;
        private readonly DataSet company = new DataSet("CompanyFile");

        /// <summary>Opens the company kept in the file (a new, empty one when there is no file yet).</summary>
        internal CompanyFile(string file, string idColumn)
        {
            this.file = Path.GetFullPath(file);
            this.idColumn = idColumn;
            if (File.Exists(this.file)) company.ReadXml(this.file, XmlReadMode.ReadSchema);
        }

        /// <summary>The company file in the user's application data that a program keeps open when the caller names none.</summary>
        internal static string Default(string program)
        {
            return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), program, "Company.xml");
        }

        /// <summary>
        /// Keeps the record: it updates the record of the kind whose ID the record carries in the ID
        /// column, else it is added with a new ID. Returns the record's ID.
        /// </summary>
        internal string Put(string kind, DataRow record)
        {
            DataTable t = company.Tables.Contains(kind) ? company.Tables[kind] : company.Tables.Add(kind);
            if (!t.Columns.Contains(idColumn)) t.Columns.Add(idColumn, typeof(string));
            foreach (DataColumn c in record.Table.Columns)
                if (!t.Columns.Contains(c.ColumnName)) t.Columns.Add(c.ColumnName, c.DataType);
            string id = record.Table.Columns.Contains(idColumn) ? Convert.ToString(record[idColumn]) : "";
            DataRow row = Find(t, id);
            if (row == null)
            {
                int last = 0, n;
                foreach (DataRow r in t.Rows)
                    if (int.TryParse(Convert.ToString(r[idColumn]), out n) && n > last) last = n;
                id = (last + 1).ToString();
                row = t.Rows.Add();
            }
            foreach (DataColumn c in record.Table.Columns) row[c.ColumnName] = record[c];
            row[idColumn] = id;
            Save();
            return id;
        }

        /// <summary>Removes the record of the kind with the ID (nothing when there is none).</summary>
        internal void Remove(string kind, string id)
        {
            DataRow row = company.Tables.Contains(kind) ? Find(company.Tables[kind], id) : null;
            if (row == null) return;
            row.Table.Rows.Remove(row);
            Save();
        }

        /// <summary>A copy of the records of the kind (none: a table with only the ID column).</summary>
        internal DataTable Records(string kind)
        {
            if (company.Tables.Contains(kind)) return company.Tables[kind].Copy();
            DataTable t = new DataTable(kind);
            t.Columns.Add(idColumn, typeof(string));
            return t;
        }

        private DataRow Find(DataTable t, string id)
        {
            if (id == "") return null;
            foreach (DataRow r in t.Rows)
                if (Convert.ToString(r[idColumn]) == id) return r;
            return null;
        }

        private void Save()
        {
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            company.WriteXml(file, XmlWriteMode.WriteSchema);
        }
    }
}
