// Stand-in for the real server's database: named tables of rows with named columns, loaded from one text file.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace Stubs.Server
{
	public class Rec : Dictionary<string, string>
	{
		public Rec() : base(StringComparer.OrdinalIgnoreCase) { }
		/// <summary>
		/// Reading a missing column gives "" here, and so does a stored null, whereas Dictionary's
		/// own indexer throws KeyNotFoundException for a missing key; assigning null stores ""
		/// instead.
		/// </summary>
		public new string this[string col] { get { string v; return TryGetValue(col, out v) && v != null ? v : ""; } set { base[col] = value ?? ""; } }
	}

	public class Table
	{
		public readonly List<string> Cols = new List<string>();
		public readonly List<Rec> Rows = new List<Rec>();
		public IEnumerable<Rec> Where(Func<Rec, bool> f) { return Rows.Where(f); }
		public Rec Find(string col, string val) { return Rows.FirstOrDefault(r => r[col] == val); }
		public string NextId(string col) { return (Rows.Select(r => { long n; return long.TryParse(r[col], out n) ? n : 0; }).DefaultIfEmpty(0).Max() + 1).ToString(); }
		public Rec Add(params string[] colVal)
		{
			var r = new Rec();
			for (int i = 0; i + 1 < colVal.Length; i += 2) r[colVal[i]] = colVal[i + 1];
			Rows.Add(r);
			return r;
		}
	}

	// File: "[name]" starts a table, its next line names the columns, then one row a line; cells split by "|".
	// Escapes in cells: \n = line break, \| = "|", \\ = "\". Lines starting with # are comments.
	public class Store
	{
		readonly Dictionary<string, Table> tables = new Dictionary<string, Table>(StringComparer.OrdinalIgnoreCase);
		public string Dir;

		public Table this[string name] { get { Table t; if (!tables.TryGetValue(name, out t)) tables[name] = t = new Table(); return t; } }

		public string Setting(string name, string def = "") { var r = this["settings"].Find("Name", name); return r == null ? def : r["Value"]; }

		public static Store Load(string file)
		{
			var s = new Store { Dir = Path.GetDirectoryName(Path.GetFullPath(file)) };
			Table t = null; bool header = false;
			foreach (var raw in File.ReadAllLines(file, Encoding.UTF8))
			{
				var line = raw.TrimEnd('\r');
				if (line.Trim() == "" || line.StartsWith("#")) continue;
				if (line.StartsWith("[") && line.TrimEnd().EndsWith("]")) { t = s[line.Trim().Trim('[', ']')]; header = true; continue; }
				if (t == null) continue;
				var cells = Split(line);
				if (header) { t.Cols.AddRange(cells.Select(c => c.Trim())); header = false; continue; }
				var r = new Rec();
				for (int i = 0; i < t.Cols.Count; i++) r[t.Cols[i]] = i < cells.Count ? cells[i] : "";
				t.Rows.Add(r);
			}
			return s;
		}

		static List<string> Split(string line)
		{
			var cells = new List<string>(); var b = new StringBuilder();
			for (int i = 0; i < line.Length; i++)
			{
				char c = line[i];
				if (c == '\\' && i + 1 < line.Length) { c = line[++i]; b.Append(c == 'n' ? "\r\n" : c.ToString()); }
				else if (c == '|') { cells.Add(b.ToString()); b.Clear(); }
				else b.Append(c);
			}
			cells.Add(b.ToString());
			return cells;
		}
	}
}
