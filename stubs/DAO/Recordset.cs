// Stands in for DAO's Recordset: table-type recordsets (Index, Seek) over an SQLite table, and
// dynaset recordsets from SQL text, editable when they come from one table.
using System;
using System.Collections.Generic;
using System.Linq;

// The risk library's stand-in finds the workspace behind the recordsets the program hands it.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("FSERAv5Servers")]

namespace DAO
{
    public class Recordset
    {
        class Row { public long Key; public object[] Values; }
        enum State { Bof, Row, Eof, Deleted, Lost }

        readonly Database db;
        readonly bool isTable;
        readonly string table;          // the stored table behind it (null: not updatable)
        readonly string name;
        readonly List<Field> cols;
        readonly string[] baseNames;    // the table column behind each field, or null
        readonly Fields fields;
        List<Row> rows = new List<Row>();
        int pos;
        State state;
        bool closed, noMatch;
        int visited;                    // dynaset RecordCount: the records reached so far

        // table-type: key list in index order, refreshed when the table changes
        string index;
        List<Field> indexCols;
        long seen;
        bool posKnown = true, stepping;
        long curKey;
        readonly Dictionary<long, object[]> vals = new Dictionary<long, object[]>();   // rows read, by key
        long valsStamp;

        int edit;                       // 0 none, 1 Edit, 2 AddNew
        object[] buf;
        bool[] touched;

        Recordset(Database db, bool isTable, string table, string name, List<Field> cols, string[] baseNames)
        {
            this.db = db;
            this.isTable = isTable;
            this.table = table;
            this.name = name;
            this.cols = cols;
            this.baseNames = baseNames;
            fields = new Fields(null, this);
            for (int i = 0; i < cols.Count; i++)
            {
                cols[i].recordset = this;
                cols[i].ordinal = i;
                cols[i].owner = null;
                fields.list.Add(cols[i]);
            }
            db.recordsets.Add(this);
        }

        internal static Recordset OpenTable(Database db, string table)
        {
            var cols = TableDef.ReadFields(db, table, null);
            var rs = new Recordset(db, true, table, table, cols, cols.Select(c => c.name).ToArray());
            rs.LoadKeys();
            rs.First();
            return rs;
        }

        internal static Recordset OpenQuery(Database db, string sql, string baseTable)
        {
            var toks = Jet.Translate(sql);
            string text = Jet.Text(toks);
            if (baseTable == null) baseTable = SingleTable(db, toks);
            if (baseTable != null)
            {
                int sel = toks.FindIndex(t => t.Kind != Jet.K.Ws);
                text = Jet.Text(toks, 0, sel + 1) + " " + Jet.Q(baseTable) + "._ROWID_ AS [__dao_rowid], " + Jet.Text(toks, sel + 1);
            }
            string[] names, decls;
            var data = db.Query(text, out names, out decls);
            int skip = baseTable != null ? 1 : 0;
            var tableCols = baseTable != null ? TableDef.ReadFields(db, baseTable, null) : new List<Field>();
            var cols = new List<Field>();
            var baseNames = new string[names.Length - skip];
            for (int i = skip; i < names.Length; i++)
            {
                var tc = tableCols.FirstOrDefault(c => string.Equals(c.name, names[i], StringComparison.OrdinalIgnoreCase));
                Field f;
                if (tc != null) { f = tc.Copy(); f.name = names[i]; f.sourceField = tc.name; baseNames[i - skip] = tc.name; }
                else { f = new Field { name = names[i] }; Jet.ParseDecl(f, decls[i]); if (string.IsNullOrEmpty(decls[i])) f.type = 0; }
                cols.Add(f);
            }
            var rs = new Recordset(db, false, baseTable, sql.Length > 256 ? sql.Substring(0, 256) : sql, cols, baseNames);
            foreach (var r in data)
            {
                var v = new object[cols.Count];
                // Every field value is read when the query runs, so later changes made through
                // another recordset or through SQL don't show in this dynaset; a DAO dynaset keeps
                // record keys and fetches current values as it moves.
                for (int i = 0; i < v.Length; i++) v[i] = Jet.FromDb(r[i + skip], cols[i].type);
                rs.rows.Add(new Row { Key = skip == 1 ? Convert.ToInt64(r[0]) : 0, Values = v });
            }
            rs.visited = rs.rows.Count > 0 ? 1 : 0;
            rs.First();
            return rs;
        }

        // The one stored table of a plain SELECT (no DISTINCT, join, grouping or aggregate),
        // which makes the dynaset updatable.
        static string SingleTable(Database db, List<Jet.Tok> toks)
        {
            var t = toks.Where(x => x.Kind != Jet.K.Ws).ToList();
            if (t.Count < 4 || !Jet.Is(t[0], "select") || Jet.Is(t[1], "distinct") || Jet.Is(t[1], "distinctrow")) return null;
            int depth = 0, from = -1;
            for (int i = 1; i < t.Count; i++)
            {
                if (t[i].Text == "(") depth++;
                else if (t[i].Text == ")") depth--;
                else if (depth == 0 && from < 0 && Jet.Is(t[i], "from")) from = i;
                else if (from < 0 && t[i].Kind == Jet.K.Word && i + 1 < t.Count && t[i + 1].Text == "(" &&
                         new[] { "max", "min", "count", "sum", "avg", "first", "last", "stdev", "var" }.Any(a => Jet.Is(t[i], a))) return null;
                // In this stub a join, grouping, union or INTO makes the result read-only, while
                // Jet can update many join queries.
                if (Jet.Is(t[i], "group") || Jet.Is(t[i], "union") || Jet.Is(t[i], "join") || Jet.Is(t[i], "into")) return null;
            }
            if (from < 0 || from + 1 >= t.Count || t[from + 1].Kind == Jet.K.Punct) return null;
            if (from + 2 < t.Count && !(Jet.Is(t[from + 2], "where") || Jet.Is(t[from + 2], "order") || t[from + 2].Text == ";")) return null;
            return db.RealTableName(Jet.Unbracket(t[from + 1].Text));
        }

        // ---- state ----
        internal void Check()
        {
            if (closed || db.conn == null) throw Jet.Error(3420, "Object invalid or no longer set.");
        }

        void LoadKeys()
        {
            string order = indexCols == null ? "" : string.Join(", ", indexCols.Select(f => Jet.Q(f.name) + ((f.attributes & 1) != 0 ? " DESC" : ""))) + ", ";
            rows = db.Query("SELECT _ROWID_ FROM " + Jet.Q(table) + " ORDER BY " + order + "_ROWID_")
                .Select(r => new Row { Key = Convert.ToInt64(r[0]) }).ToList();
            seen = db.Stamp(table);
        }

        // Table-type: take in changes to the table, and find the position of a sought record.
        void Sync()
        {
            Check();
            if (!isTable) return;
            if (seen != db.Stamp(table))
            {
                LoadKeys();
                posKnown = false;
            }
            if (!posKnown)
            {
                if (state == State.Row)
                {
                    int i = rows.FindIndex(r => r.Key == curKey);
                    if (i >= 0) pos = i; else { state = State.Lost; pos = Math.Min(pos, rows.Count); }
                }
                else if (state == State.Eof) pos = rows.Count;
                else pos = Math.Min(pos, rows.Count);
                posKnown = true;
            }
        }

        void First()
        {
            if (rows.Count == 0) { pos = 0; state = State.Eof; }
            else GoTo(0);
        }

        void GoTo(int i)
        {
            pos = i;
            state = State.Row;
            curKey = rows[i].Key;
            posKnown = true;
            stepping = true;
            visited = Math.Max(visited, i + 1);
        }

        bool HasCurrent { get { return state == State.Row; } }

        object[] Current()
        {
            if (!HasCurrent) throw Jet.Error(3021, "No current record.");
            if (!isTable) return rows[pos].Values;
            long stamp = db.Stamp(table);
            if (valsStamp != stamp) { vals.Clear(); valsStamp = stamp; }
            object[] v;
            if (vals.TryGetValue(curKey, out v)) return v;
            // read the current record and the next ones in one go
            var keys = new List<long> { curKey };
            if (posKnown && stepping)
                for (int i = pos + 1; i < rows.Count && keys.Count < 200; i++)
                    if (!vals.ContainsKey(rows[i].Key)) keys.Add(rows[i].Key);
            var data = db.Query("SELECT _ROWID_, * FROM " + Jet.Q(table) + " WHERE _ROWID_ IN (SELECT value FROM json_each(@p0))",
                                "[" + string.Join(",", keys) + "]");
            foreach (var r in data)
            {
                var x = new object[cols.Count];
                for (int i = 0; i < cols.Count; i++) x[i] = Jet.FromDb(r[i + 1], cols[i].type);
                vals[Convert.ToInt64(r[0])] = x;
            }
            if (!vals.TryGetValue(curKey, out v)) throw Jet.Error(3167, "Record is deleted.");
            return v;
        }

        // After this recordset's own change, the rows it has read stay good except the one changed.
        void OwnChange(long key, bool wasFresh)
        {
            vals.Remove(key);
            if (wasFresh) valsStamp = db.Stamp(table);
        }

        // The database the recordset was opened on (see InternalsVisibleTo above).
        internal Database Database { get { return db; } }

        internal object GetValue(int i)
        {
            Check();
            if (edit != 0) return buf[i];
            return Current()[i];
        }

        internal void SetValue(int i, object v)
        {
            Check();
            if (edit == 0) throw Jet.Error(3020, "Update or CancelUpdate without AddNew or Edit.");
            if (baseNames[i] == null) throw Jet.Error(3164, "Field cannot be updated.");
            buf[i] = Jet.Convert(v, cols[i]);
            touched[i] = true;
        }

        // ---- public surface ----
        public string Name { get { return name; } }

        public Fields Fields { get { Check(); return fields; } }

        // Default member, so rs("x"), rs!x and rs("x") = v work from Visual Basic.
        public object this[object Item]
        {
            get { return Fields[Item]; }
            set { Fields[Item].Value = value; }
        }

        public string Index
        {
            get { return index; }
            set
            {
                Check();
                if (!isTable) throw Jet.Error(3251, "Operation is not supported for this type of object.");
                var ix = new TableDef(db, table) { bound = true }.Indexes.list
                    .FirstOrDefault(x => string.Equals(x.name, value, StringComparison.OrdinalIgnoreCase));
                if (ix == null) throw Jet.Error(3800, "'" + value + "' is not an index in this table.");
                index = ix.name;
                indexCols = ix.fields.list;
                edit = 0;
                LoadKeys();
                First();
            }
        }

        public bool NoMatch { get { Check(); return noMatch; } }

        public bool EOF
        {
            get
            {
                Sync();
                return rows.Count == 0 || state == State.Eof || (state == State.Deleted || state == State.Lost) && pos >= rows.Count;
            }
        }

        public int RecordCount
        {
            get
            {
                Sync();
                return isTable ? rows.Count : Math.Min(visited, rows.Count);
            }
        }

        // Seek("=", key...) on the current index of a table-type recordset.
        public void Seek(string Comparison, params object[] Keys)
        {
            Check();
            if (!isTable) throw Jet.Error(3251, "Operation is not supported for this type of object.");
            if (indexCols == null) throw Jet.Error(3019, "Operation invalid without a current index.");
            // This stub supports only "="; DAO's Seek also takes "<", "<=", ">=" and ">".
            if (Comparison.Trim() != "=") throw new NotSupportedException("Seek " + Comparison);
            edit = 0;
            var where = new List<string>();
            var args = new List<object>();
            for (int i = 0; i < Keys.Length && i < indexCols.Count; i++)
            {
                var col = cols.First(c => string.Equals(c.name, indexCols[i].name, StringComparison.OrdinalIgnoreCase));
                object k;
                try { k = Jet.Convert(Keys[i], col, true); }
                catch (System.Runtime.InteropServices.COMException) { throw Jet.Error(3464, "Data type mismatch in criteria expression."); }
                if (k is DBNull) where.Add(Jet.Q(col.name) + " IS NULL");
                else { where.Add(Jet.Q(col.name) + " = @p" + args.Count); args.Add(k); }
            }
            string order = string.Join(", ", indexCols.Select(f => Jet.Q(f.name) + ((f.attributes & 1) != 0 ? " DESC" : "")));
            object key = db.Scalar("SELECT _ROWID_ FROM " + Jet.Q(table) + " WHERE " + string.Join(" AND ", where) + " ORDER BY " + order + ", _ROWID_ LIMIT 1", args.ToArray());
            noMatch = key == null;
            if (noMatch) { state = State.Lost; return; }
            curKey = Convert.ToInt64(key);
            state = State.Row;
            posKnown = false;
            stepping = false;
        }

        public void FindFirst(string Criteria) { Find(Criteria, true); }

        public void FindNext(string Criteria) { Find(Criteria, false); }

        void Find(string criteria, bool first)
        {
            Check();
            if (isTable) throw Jet.Error(3251, "Operation is not supported for this type of object.");
            // In this stub FindFirst and FindNext work only on a dynaset over one stored table;
            // DAO allows Find methods on any dynaset or snapshot, including joins and other
            // queries.
            if (table == null) throw new NotSupportedException("FindFirst on a recordset that is not from one table");
            edit = 0;
            HashSet<long> keys;
            try
            {
                keys = new HashSet<long>(db.Query("SELECT _ROWID_ FROM " + Jet.Q(table) + " WHERE (" + Jet.Text(Jet.Translate(criteria)) + ")")
                    .Select(r => Convert.ToInt64(r[0])));
            }
            catch (System.Runtime.InteropServices.COMException e) when (e.ErrorCode == (unchecked((int)0x800A0000) | 3061))
            {
                throw Jet.Error(3070, "The database engine does not recognize a field name in the expression. " + e.Message);
            }
            int start = first || state == State.Bof ? 0 : state == State.Deleted ? pos : state == State.Eof ? rows.Count : pos + 1;
            for (int i = start; i < rows.Count; i++)
                if (keys.Contains(rows[i].Key)) { GoTo(i); noMatch = false; return; }
            noMatch = true;
            state = State.Lost;
        }

        public void MoveFirst()
        {
            Sync();
            edit = 0;
            if (rows.Count == 0) throw Jet.Error(3021, "No current record.");
            GoTo(0);
        }

        /// <summary>
        /// Options is ignored in this stub; in DAO it can ask for an asynchronous move.
        /// </summary>
        public void MoveLast(int Options = 0)
        {
            Sync();
            edit = 0;
            if (rows.Count == 0) throw Jet.Error(3021, "No current record.");
            GoTo(rows.Count - 1);
        }

        public void MoveNext()
        {
            Sync();
            edit = 0;
            if (state == State.Eof || state != State.Deleted && (rows.Count == 0 || state == State.Lost && pos >= rows.Count))
                throw Jet.Error(3021, "No current record.");
            int next = state == State.Bof ? 0 : state == State.Deleted ? pos : pos + 1;
            if (next >= rows.Count) { pos = rows.Count; state = State.Eof; }
            else GoTo(next);
        }

        public void MovePrevious()
        {
            Sync();
            edit = 0;
            if (rows.Count == 0 || state == State.Bof) throw Jet.Error(3021, "No current record.");
            int prev = pos - 1;
            if (prev < 0) { pos = -1; state = State.Bof; }
            else GoTo(Math.Min(prev, rows.Count - 1));
        }

        void Updatable()
        {
            Check();
            if (table == null) throw Jet.Error(3027, "Cannot update. Database or object is read-only.");
        }

        public void AddNew()
        {
            Updatable();
            buf = new object[cols.Count];
            touched = new bool[cols.Count];
            for (int i = 0; i < cols.Count; i++)
            {
                cols[i].chunkStarted = false;
                buf[i] = baseNames[i] == null ? DBNull.Value : Jet.DefaultValueOf(cols[i]);
                if (baseNames[i] != null && (cols[i].attributes & (int)FieldAttributeEnum.dbAutoIncrField) != 0)
                {
                    // This stub takes the highest stored value plus one, so a number freed by
                    // deleting the last record is handed out again; Jet keeps its own counter and
                    // does not reuse it.
                    buf[i] = Convert.ToInt32(db.Scalar("SELECT IFNULL(MAX(" + Jet.Q(baseNames[i]) + "), 0) + 1 FROM " + Jet.Q(table)));
                    touched[i] = true;
                }
            }
            edit = 2;
        }

        public void Edit()
        {
            Updatable();
            var cur = Current();
            buf = new object[cols.Count];
            Array.Copy(cur, buf, cols.Count);
            touched = new bool[cols.Count];
            foreach (var c in cols) c.chunkStarted = false;
            edit = 1;
        }

        /// <summary>
        /// Type and Force are not read in this stub; in DAO they choose batch updating and
        /// overwriting changes made by other users.
        /// </summary>
        public void Update(int Type = (int)UpdateTypeEnum.dbUpdateRegular, bool Force = false)
        {
            Check();
            if (edit == 0) throw Jet.Error(3020, "Update or CancelUpdate without AddNew or Edit.");
            var names = new List<string>();
            var args = new List<object>();
            bool keyChanged = false;
            for (int i = 0; i < cols.Count; i++)
            {
                if (baseNames[i] == null) continue;
                var c = cols[i];
                if ((edit == 2 || touched[i]) && c.required && buf[i] is DBNull)
                    throw Jet.Error(3314, "You must enter a value in the '" + c.name + "' field.");
                if (touched[i] && Jet.IsText(c.type) && !c.allowZeroLength && "".Equals(buf[i]))
                    throw Jet.Error(3315, "Field '" + c.name + "' cannot be a zero-length string.");
                if (touched[i] || edit == 2 && !(buf[i] is DBNull))
                {
                    names.Add(Jet.Q(baseNames[i]));
                    args.Add(buf[i]);
                    if (indexCols != null && indexCols.Any(x => string.Equals(x.name, c.name, StringComparison.OrdinalIgnoreCase))) keyChanged = true;
                }
            }
            bool fresh = isTable && seen == db.Stamp(table);
            if (edit == 2)
            {
                if (names.Count == 0) db.Exec("INSERT INTO " + Jet.Q(table) + " DEFAULT VALUES");
                else db.Exec("INSERT INTO " + Jet.Q(table) + " (" + string.Join(", ", names) + ") VALUES (" +
                             string.Join(", ", names.Select((n, i) => "@p" + i)) + ")", args.ToArray());
                long key = Convert.ToInt64(db.Scalar("SELECT last_insert_rowid()"));
                bool valsFresh = valsStamp == db.Stamp(table);
                db.Changed(table);
                if (isTable) OwnChange(key, valsFresh);
                if (isTable)
                {
                    if (fresh && indexCols == null) { rows.Add(new Row { Key = key }); seen = db.Stamp(table); }
                    if (state == State.Eof) pos = rows.Count;
                }
                else
                {
                    var stored = db.Query("SELECT " + string.Join(", ", baseNames.Select(b => b == null ? "NULL" : Jet.Q(b))) +
                                          " FROM " + Jet.Q(table) + " WHERE _ROWID_ = @p0", key)[0];
                    var v = new object[cols.Count];
                    for (int i = 0; i < v.Length; i++) v[i] = Jet.FromDb(stored[i], cols[i].type);
                    rows.Add(new Row { Key = key, Values = v });
                    visited++;
                    if (state == State.Eof) pos = rows.Count;
                }
            }
            else
            {
                long key = isTable ? curKey : rows[pos].Key;
                if (names.Count > 0)
                {
                    args.Add(key);
                    db.Exec("UPDATE " + Jet.Q(table) + " SET " + string.Join(", ", names.Select((n, i) => n + " = @p" + i)) +
                            " WHERE _ROWID_ = @p" + names.Count, args.ToArray());
                    bool valsFresh = valsStamp == db.Stamp(table);
                    db.Changed(table);
                    if (isTable) OwnChange(key, valsFresh);
                    if (fresh && !keyChanged) seen = db.Stamp(table);
                }
                if (!isTable) for (int i = 0; i < cols.Count; i++) if (touched[i]) rows[pos].Values[i] = buf[i];
            }
            edit = 0;
        }

        public void Delete()
        {
            Updatable();
            Sync();
            if (!HasCurrent) throw Jet.Error(3021, "No current record.");
            edit = 0;
            bool fresh = isTable && seen == db.Stamp(table);
            long gone = rows[pos].Key;
            db.Exec("DELETE FROM " + Jet.Q(table) + " WHERE _ROWID_ = @p0", gone);
            bool valsFresh = valsStamp == db.Stamp(table);
            db.Changed(table);
            if (isTable) OwnChange(gone, valsFresh);
            rows.RemoveAt(pos);
            if (fresh) seen = db.Stamp(table);
            if (!isTable) visited = Math.Max(0, visited - 1);
            state = State.Deleted;
        }

        public void Close()
        {
            if (closed) return;
            closed = true;
            db.recordsets.Remove(this);
        }
    }
}
