// Stands in for DAO's data definition objects: TableDefs, TableDef, Fields, Field, Indexes,
// Index, Properties and Property, kept in the SQLite schema.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace DAO
{
    public class TableDefs : IEnumerable
    {
        readonly Database db;

        internal TableDefs(Database db) { this.db = db; }

        List<string> Names()
        {
            // System tables, named sqlite_ here, are left out of the list and the count, unlike
            // DAO, whose TableDefs also lists its MSys system tables.
            return db.Query("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite!_%' ESCAPE '!' ORDER BY name COLLATE NOCASE")
                .Select(r => (string)r[0]).ToList();
        }

        public TableDef this[object Item]
        {
            get
            {
                db.Check();
                string name;
                if (Item is string) name = db.RealTableName((string)Item);
                else
                {
                    var all = Names();
                    int i = Convert.ToInt32(Item);
                    name = i >= 0 && i < all.Count ? all[i] : null;
                }
                if (name == null) throw Jet.Error(3265, "Item not found in this collection.");
                return new TableDef(db, name) { bound = true };
            }
        }

        public short Count { get { db.Check(); return (short)Names().Count; } }

        public void Append(object Object)
        {
            db.Check();
            var t = (TableDef)Object;
            if (t.bound) throw Jet.Error(3367, "Cannot append. An object with that name already exists in the collection.");
            t.Create();
        }

        public void Delete(string Name)
        {
            db.Check();
            string name = db.RealTableName(Name);
            if (name == null) throw Jet.Error(3265, "Item not found in this collection.");
            db.Exec("DROP TABLE " + Jet.Q(name));
            db.Changed(null);
        }

        public void Refresh() { db.Check(); }

        public IEnumerator GetEnumerator()
        {
            db.Check();
            return Names().Select(n => new TableDef(db, n) { bound = true }).ToList().GetEnumerator();
        }
    }

    /// <summary>
    /// This stub has only these members. DAO's TableDef also has members such as Attributes,
    /// Connect, SourceTableName, OpenRecordset and RefreshLink.
    /// </summary>
    public class TableDef
    {
        internal readonly Database db;
        internal bool bound;
        string name;
        Fields fields;
        Indexes indexes;
        long loadedStamp;
        readonly List<Property> userProperties = new List<Property>();

        internal TableDef(Database db, string name) { this.db = db; this.name = name; }

        public string Name
        {
            get { return name; }
            set
            {
                if (bound)
                {
                    Jet.CheckName(value);
                    db.Exec("ALTER TABLE " + Jet.Q(name) + " RENAME TO " + Jet.Q(value));
                    db.Changed(null);
                }
                name = value;
            }
        }

        public Fields Fields { get { Load(); return fields; } }

        public Indexes Indexes { get { Load(); return indexes; } }

        public Field CreateField(object Name = null, object Type = null, object Size = null)
        {
            return Field.Create(Name, Type, Size);
        }

        public Index CreateIndex(object Name = null)
        {
            return new Index { name = Jet.IsMissing(Name) ? "" : Name.ToString() };
        }

        /// <summary>
        /// Only Name and RecordCount are built in here, plus any appended user properties. A DAO
        /// TableDef's Properties also holds others, such as DateCreated, LastUpdated, Attributes
        /// and ValidationRule.
        /// </summary>
        public Properties Properties
        {
            get
            {
                var p = new Properties(userProperties);
                p.Add("Name", (short)DataTypeEnum.dbText, () => Name, v => Name = v.ToString());
                p.Add("RecordCount", (short)DataTypeEnum.dbLong, () => bound ? Convert.ToInt32(db.Scalar("SELECT count(*) FROM " + Jet.Q(name))) : 0, null);
                return p;
            }
        }

        /// <summary>
        /// The DDL argument is ignored in this stub. In DAO, a DDL value of True stops users
        /// without design permission from changing or deleting the property.
        /// </summary>
        public Property CreateProperty(object Name = null, object Type = null, object Value = null, object DDL = null)
        {
            return Property.Create(Name, Type, Value);
        }

        // The bound table's fields and indexes are read from the schema again after it changes.
        void Load()
        {
            if (fields == null) { fields = new Fields(this, null); indexes = new Indexes(this); }
            if (!bound || loadedStamp == db.schemaStamp) return;
            db.Check();
            fields.list.Clear();
            fields.list.AddRange(ReadFields(db, name, this));
            indexes.list.Clear();
            indexes.list.AddRange(ReadIndexes());
            loadedStamp = db.schemaStamp;
        }

        internal static List<Field> ReadFields(Database db, string table, TableDef owner)
        {
            var r = new List<Field>();
            foreach (var row in db.Query("SELECT name, type, dflt_value FROM pragma_table_info(@p0)", table))
            {
                var f = new Field { name = (string)row[0], owner = owner };
                Jet.ParseDecl(f, row[1] as string);
                f.defaultValue = Jet.DefaultFromSql(row[2] as string);
                r.Add(f);
            }
            return r;
        }

        List<Index> ReadIndexes()
        {
            var r = new List<Index>();
            string sql = db.Scalar("SELECT sql FROM sqlite_master WHERE type = 'table' AND name = @p0", name) as string ?? "";
            var pk = Regex.Match(sql, @"CONSTRAINT\s+\[([^\]]*)\]\s+PRIMARY\s+KEY", RegexOptions.IgnoreCase);
            foreach (var row in db.Query("SELECT name, [unique], origin, partial FROM pragma_index_list(@p0)", name))
            {
                string iname = (string)row[0], origin = (string)row[2];
                var ix = new Index { owner = this, bound = true, sqliteName = iname, unique = Convert.ToInt64(row[1]) != 0, ignoreNulls = Convert.ToInt64(row[3]) != 0 };
                if (origin == "pk") { ix.primary = true; ix.name = pk.Success ? pk.Groups[1].Value : "PrimaryKey"; }
                else if (iname.StartsWith(name + ".", StringComparison.OrdinalIgnoreCase)) ix.name = iname.Substring(name.Length + 1);
                else ix.name = iname;
                foreach (var c in db.Query("SELECT name, [desc] FROM pragma_index_xinfo(@p0) WHERE key = 1 ORDER BY seqno", iname))
                    ix.fields.list.Add(new Field { name = (string)c[0], attributes = Convert.ToInt64(c[1]) != 0 ? 1 : 0 });
                if (ix.primary) r.Insert(0, ix); else r.Add(ix);
            }
            return r;
        }

        // CREATE TABLE from the fields and indexes appended so far.
        internal void Create()
        {
            Jet.CheckName(name);
            if (fields == null || fields.list.Count == 0) throw Jet.Error(3264, "No field defined--cannot append TableDef or Index.");
            if (db.RealTableName(name) != null) throw Jet.Error(3010, "Table '" + name + "' already exists.");
            db.Exec("CREATE TABLE " + Jet.Q(name) + " (" + TableBody(fields.list, indexes.list) + ")");
            try { foreach (var ix in indexes.list.Where(i => !i.primary)) db.Exec(IndexSql(ix)); }
            catch { db.Exec("DROP TABLE " + Jet.Q(name)); throw; }
            bound = true;
            db.Changed(null);
            foreach (var f in fields.list) f.owner = this;
            loadedStamp = 0;
        }

        string TableBody(List<Field> cols, List<Index> idx)
        {
            var names = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            foreach (var f in cols)
            {
                Jet.CheckName(f.name);
                if (!names.Add(f.name)) throw Jet.Error(3191, "Cannot define field '" + f.name + "' more than once.");
            }
            var sb = new StringBuilder(string.Join(", ", cols.Select(Jet.ColumnSql)));
            var pk = idx.Where(i => i.primary).ToList();
            if (pk.Count > 1) throw Jet.Error(3283, "Primary key already exists.");
            if (pk.Count == 1)
                sb.Append(", CONSTRAINT ").Append(Jet.Q(pk[0].name)).Append(" PRIMARY KEY (").Append(IndexColumns(pk[0])).Append(')');
            return sb.ToString();
        }

        string IndexColumns(Index ix)
        {
            if (ix.fields.list.Count == 0) throw Jet.Error(3264, "No field defined--cannot append TableDef or Index.");
            return string.Join(", ", ix.fields.list.Select(f => Jet.Q(f.name) + ((f.attributes & 1) != 0 ? " DESC" : "")));
        }

        string IndexSql(Index ix)
        {
            Jet.CheckName(ix.name);
            string sql = "CREATE " + (ix.unique ? "UNIQUE " : "") + "INDEX " + Jet.Q(name + "." + ix.name) + " ON " + Jet.Q(name) + " (" + IndexColumns(ix) + ")";
            if (ix.ignoreNulls) sql += " WHERE " + string.Join(" AND ", ix.fields.list.Select(f => Jet.Q(f.name) + " IS NOT NULL"));
            return sql;
        }

        // Changes SQLite cannot make in place (a field's flags or default, a primary key): the
        // table is built again with the new definition and the rows copied across.
        internal void Rebuild(List<Field> cols, List<Index> idx)
        {
            var keep = cols.Where(c => fields.list.Any(o => string.Equals(o.name, c.name, StringComparison.OrdinalIgnoreCase)))
                .Select(c => Jet.Q(c.name)).ToList();
            const string tmp = "__dao_rebuild";
            db.Exec("BEGIN");
            try
            {
                db.Exec("CREATE TABLE " + Jet.Q(tmp) + " (" + TableBody(cols, idx) + ")");
                db.Exec("INSERT INTO " + Jet.Q(tmp) + " (" + string.Join(", ", keep) + ") SELECT " + string.Join(", ", keep) + " FROM " + Jet.Q(name));
                db.Exec("DROP TABLE " + Jet.Q(name));
                db.Exec("ALTER TABLE " + Jet.Q(tmp) + " RENAME TO " + Jet.Q(name));
                foreach (var ix in idx.Where(i => !i.primary)) db.Exec(IndexSql(ix));
                db.Exec("COMMIT");
            }
            catch { db.Exec("ROLLBACK"); throw; }
            finally { db.Changed(null); }
        }

        internal void AddField(Field f)
        {
            Load();
            Jet.CheckName(f.name);
            if (fields.list.Any(o => string.Equals(o.name, f.name, StringComparison.OrdinalIgnoreCase)))
                throw Jet.Error(3191, "Cannot define field '" + f.name + "' more than once.");
            db.Exec("ALTER TABLE " + Jet.Q(name) + " ADD COLUMN " + Jet.ColumnSql(f));
            db.Changed(null);
            f.owner = this;
        }

        internal void DeleteField(string fname)
        {
            Load();
            var f = fields.Find(fname);
            db.Exec("ALTER TABLE " + Jet.Q(name) + " DROP COLUMN " + Jet.Q(f.name));
            db.Changed(null);
        }

        // A bound field's AllowZeroLength, Required or DefaultValue changed.
        internal void FieldChanged(Field f, Action change)
        {
            Load();
            var cols = fields.list.Select(o => o.Copy()).ToList();
            var target = cols.First(o => string.Equals(o.name, f.name, StringComparison.OrdinalIgnoreCase));
            var old = f.Copy();
            change();
            target.allowZeroLength = f.allowZeroLength;
            target.required = f.required;
            target.defaultValue = f.defaultValue;
            try { Rebuild(cols, indexes.list); }
            catch { f.allowZeroLength = old.allowZeroLength; f.required = old.required; f.defaultValue = old.defaultValue; throw; }
        }

        internal void AddIndex(Index ix)
        {
            Load();
            if (indexes.list.Any(o => string.Equals(o.name, ix.name, StringComparison.OrdinalIgnoreCase)))
                throw Jet.Error(3284, "Index already exists.");
            if (ix.primary) Rebuild(fields.list, indexes.list.Concat(new[] { ix }).ToList());
            else { db.Exec(IndexSql(ix)); db.Changed(null); }
        }

        internal void DeleteIndex(Index ix)
        {
            if (ix.primary) Rebuild(fields.list, indexes.list.Where(i => i != ix).ToList());
            else { db.Exec("DROP INDEX " + Jet.Q(ix.sqliteName)); db.Changed(null); }
        }
    }

    public class Fields : IEnumerable
    {
        internal readonly List<Field> list = new List<Field>();
        readonly TableDef owner;
        readonly Recordset recordset;

        internal Fields(TableDef owner, Recordset recordset) { this.owner = owner; this.recordset = recordset; }

        internal Field Find(object item)
        {
            if (item is string)
            {
                var f = list.FirstOrDefault(x => string.Equals(x.name, (string)item, StringComparison.OrdinalIgnoreCase));
                if (f != null) return f;
            }
            else if (!Jet.IsMissing(item) && !(item is Field))
            {
                int i = Convert.ToInt32(item);
                if (i >= 0 && i < list.Count) return list[i];
            }
            throw Jet.Error(3265, "Item not found in this collection.");
        }

        public Field this[object Item] { get { if (recordset != null) recordset.Check(); return Find(Item); } }

        public short Count { get { if (recordset != null) recordset.Check(); return (short)list.Count; } }

        public void Append(object Object)
        {
            var f = (Field)Object;
            if (recordset != null) throw Jet.Error(3219, "Invalid operation.");
            if (owner != null && owner.bound) owner.AddField(f);
            else
            {
                if (list.Any(o => string.Equals(o.name, f.name, StringComparison.OrdinalIgnoreCase)))
                    throw Jet.Error(3367, "Cannot append. An object with that name already exists in the collection.");
                list.Add(f);
            }
        }

        public void Delete(string Name)
        {
            if (recordset != null) throw Jet.Error(3219, "Invalid operation.");
            if (owner != null && owner.bound) owner.DeleteField(Name);
            else list.Remove(Find(Name));
        }

        public void Refresh() { }

        public IEnumerator GetEnumerator() { return list.ToList().GetEnumerator(); }
    }

    public class Field
    {
        internal string name = "";
        internal int type;
        internal int size;
        internal int attributes;
        internal bool allowZeroLength;
        internal bool required;
        internal object defaultValue;
        internal TableDef owner;       // a field of a stored table
        internal Recordset recordset;   // a field of an open recordset
        internal int ordinal;
        internal string sourceField;
        internal bool chunkStarted;
        readonly List<Property> userProperties = new List<Property>();

        internal static Field Create(object name, object type, object size)
        {
            var f = new Field { name = Jet.IsMissing(name) ? "" : name.ToString() };
            if (!Jet.IsMissing(type)) { f.type = Convert.ToInt32(type); f.size = Jet.DefaultSize(f.type); }
            if (!Jet.IsMissing(size) && (f.type == (int)DataTypeEnum.dbText || f.type == (int)DataTypeEnum.dbChar || f.type == (int)DataTypeEnum.dbBinary)) f.size = Convert.ToInt32(size);
            return f;
        }

        internal Field Copy()
        {
            return new Field { name = name, type = type, size = size, attributes = attributes, allowZeroLength = allowZeroLength, required = required, defaultValue = defaultValue };
        }

        bool Stored { get { return owner != null && owner.bound; } }

        void Definition()
        {
            if (recordset != null || Stored) throw Jet.Error(3219, "Invalid operation.");
        }

        public object Value
        {
            get
            {
                if (recordset == null) throw Jet.Error(3219, "Invalid operation.");
                return recordset.GetValue(ordinal);
            }
            set
            {
                if (recordset == null) throw Jet.Error(3219, "Invalid operation.");
                recordset.SetValue(ordinal, value);
            }
        }

        public string Name
        {
            get { return name; }
            set
            {
                if (recordset != null) throw Jet.Error(3219, "Invalid operation.");
                if (Stored)
                {
                    Jet.CheckName(value);
                    owner.db.Exec("ALTER TABLE " + Jet.Q(owner.Name) + " RENAME COLUMN " + Jet.Q(name) + " TO " + Jet.Q(value));
                    owner.db.Changed(null);
                }
                name = value;
            }
        }

        public short Type
        {
            get { return (short)type; }
            set { Definition(); type = value; size = Jet.DefaultSize(type); }
        }

        public int Size
        {
            get { return size; }
            set { Definition(); size = value; }
        }

        public int Attributes
        {
            get { return attributes; }
            set { Definition(); attributes = value; }
        }

        public bool AllowZeroLength
        {
            get { return allowZeroLength; }
            set
            {
                if (recordset != null) throw Jet.Error(3219, "Invalid operation.");
                if (Stored) owner.FieldChanged(this, () => allowZeroLength = value); else allowZeroLength = value;
            }
        }

        public bool Required
        {
            get { return required; }
            set
            {
                if (recordset != null) throw Jet.Error(3219, "Invalid operation.");
                if (Stored) owner.FieldChanged(this, () => required = value); else required = value;
            }
        }

        public object DefaultValue
        {
            get { return defaultValue == null ? "" : defaultValue; }
            set
            {
                if (recordset != null) throw Jet.Error(3219, "Invalid operation.");
                object v = Jet.IsMissing(value) || value.ToString() == "" ? null : value.ToString();
                if (Stored) owner.FieldChanged(this, () => defaultValue = v); else defaultValue = v;
            }
        }

        public string SourceField { get { return sourceField ?? name; } }

        /// <summary>
        /// Only these built-in properties are listed here, with Value only for a recordset field. A
        /// DAO Field's Properties also holds others, such as OrdinalPosition, ValidationRule and
        /// ValidationText.
        /// </summary>
        public Properties Properties
        {
            get
            {
                var p = new Properties(userProperties);
                if (recordset != null) p.Add("Value", (short)DataTypeEnum.dbMemo, () => Value, v => Value = v);
                p.Add("Name", (short)DataTypeEnum.dbText, () => Name, v => Name = v.ToString());
                p.Add("Type", (short)DataTypeEnum.dbInteger, () => Type, v => Type = Convert.ToInt16(v));
                p.Add("Size", (short)DataTypeEnum.dbLong, () => Size, v => Size = Convert.ToInt32(v));
                p.Add("Attributes", (short)DataTypeEnum.dbLong, () => Attributes, v => Attributes = Convert.ToInt32(v));
                p.Add("DefaultValue", (short)DataTypeEnum.dbText, () => DefaultValue, v => DefaultValue = v);
                p.Add("Required", (short)DataTypeEnum.dbBoolean, () => Required, v => Required = Convert.ToBoolean(v));
                p.Add("AllowZeroLength", (short)DataTypeEnum.dbBoolean, () => AllowZeroLength, v => AllowZeroLength = Convert.ToBoolean(v));
                return p;
            }
        }

        /// <summary>
        /// DDL is ignored here as well, unlike in DAO, where it protects the new property from
        /// users without design permission.
        /// </summary>
        public Property CreateProperty(object Name = null, object Type = null, object Value = null, object DDL = null)
        {
            return Property.Create(Name, Type, Value);
        }

        // Long binary and memo data: size, a piece of it, and adding to it while editing.
        public int FieldSize()
        {
            object v = Value;
            if (v is byte[]) return ((byte[])v).Length;
            if (v is string) return ((string)v).Length;
            return 0;
        }

        public object GetChunk(int Offset, int Bytes)
        {
            object v = Value;
            if (v is DBNull) return v;
            if (v is string)
            {
                string s = (string)v;
                Offset = Math.Min(Offset, s.Length);
                return s.Substring(Offset, Math.Min(Bytes, s.Length - Offset));
            }
            var b = (byte[])v;
            Offset = Math.Min(Offset, b.Length);
            var r = new byte[Math.Max(0, Math.Min(Bytes, b.Length - Offset))];
            Array.Copy(b, Offset, r, 0, r.Length);
            return r;
        }

        public void AppendChunk(object Val)
        {
            if (recordset == null) throw Jet.Error(3219, "Invalid operation.");
            object cur = chunkStarted ? recordset.GetValue(ordinal) : DBNull.Value;
            object add = Jet.Convert(Val, this);
            if (cur is byte[] && add is byte[])
            {
                var a = (byte[])cur; var b = (byte[])add;
                var r = new byte[a.Length + b.Length];
                Array.Copy(a, r, a.Length);
                Array.Copy(b, 0, r, a.Length, b.Length);
                add = r;
            }
            else if (cur is string && add is string) add = (string)cur + (string)add;
            recordset.SetValue(ordinal, add);
            chunkStarted = true;
        }
    }

    public class Indexes : IEnumerable
    {
        internal readonly List<Index> list = new List<Index>();
        readonly TableDef owner;

        internal Indexes(TableDef owner) { this.owner = owner; }

        public Index this[object Item]
        {
            get
            {
                Index ix = null;
                if (Item is string) ix = list.FirstOrDefault(x => string.Equals(x.name, (string)Item, StringComparison.OrdinalIgnoreCase));
                else if (!Jet.IsMissing(Item)) { int i = Convert.ToInt32(Item); if (i >= 0 && i < list.Count) ix = list[i]; }
                if (ix == null) throw Jet.Error(3265, "Item not found in this collection.");
                return ix;
            }
        }

        public short Count { get { return (short)list.Count; } }

        public void Append(object Object)
        {
            var ix = (Index)Object;
            if (owner.bound) { owner.AddIndex(ix); return; }
            if (list.Any(o => string.Equals(o.name, ix.name, StringComparison.OrdinalIgnoreCase)))
                throw Jet.Error(3367, "Cannot append. An object with that name already exists in the collection.");
            list.Add(ix);
        }

        public void Delete(object Name)
        {
            var ix = this[Name];
            if (owner.bound) owner.DeleteIndex(ix); else list.Remove(ix);
        }

        public void Refresh() { }

        public IEnumerator GetEnumerator() { return list.ToList().GetEnumerator(); }
    }

    public class Index
    {
        internal string name = "";
        internal bool primary, unique, ignoreNulls, bound;
        internal string sqliteName;
        internal TableDef owner;
        internal Fields fields = new Fields(null, null);
        readonly List<Property> userProperties = new List<Property>();

        void Definition() { if (bound) throw Jet.Error(3219, "Invalid operation."); }

        public string Name { get { return name; } set { Definition(); name = value; } }
        public bool Primary { get { return primary; } set { Definition(); primary = value; } }
        public bool Unique { get { return unique || primary; } set { Definition(); unique = value; } }
        public bool IgnoreNulls { get { return ignoreNulls; } set { Definition(); ignoreNulls = value; } }
        /// <summary>
        /// This is always false in this stub. In DAO, it is true for an index that represents a
        /// foreign key made by a relationship.
        /// </summary>
        public bool Foreign { get { return false; } }

        // Settable as in DAO, from another index's Fields.
        public Fields Fields
        {
            get { return fields; }
            set
            {
                Definition();
                var f = new Fields(null, null);
                foreach (Field x in value.list) f.list.Add(new Field { name = x.name, type = x.type, attributes = x.attributes });
                fields = f;
            }
        }

        /// <summary>
        /// Clustered, DistinctCount and Required are not among the built-in properties here, unlike
        /// on a DAO Index.
        /// </summary>
        public Properties Properties
        {
            get
            {
                var p = new Properties(userProperties);
                p.Add("Name", (short)DataTypeEnum.dbText, () => Name, v => Name = v.ToString());
                p.Add("Primary", (short)DataTypeEnum.dbBoolean, () => Primary, v => Primary = Convert.ToBoolean(v));
                p.Add("Unique", (short)DataTypeEnum.dbBoolean, () => Unique, v => Unique = Convert.ToBoolean(v));
                p.Add("IgnoreNulls", (short)DataTypeEnum.dbBoolean, () => IgnoreNulls, v => IgnoreNulls = Convert.ToBoolean(v));
                p.Add("Foreign", (short)DataTypeEnum.dbBoolean, () => Foreign, null);
                return p;
            }
        }

        public Field CreateField(object Name = null, object Type = null, object Size = null)
        {
            return Field.Create(Name, Type, Size);
        }

        /// <summary>
        /// The DDL argument is ignored here, unlike in DAO.
        /// </summary>
        public Property CreateProperty(object Name = null, object Type = null, object Value = null, object DDL = null)
        {
            return Property.Create(Name, Type, Value);
        }
    }

    /// <summary>
    /// This stub's Properties collection has no Delete or Refresh method, which a DAO Properties
    /// collection has.
    /// </summary>
    public class Properties : IEnumerable
    {
        readonly List<Property> list = new List<Property>();
        readonly List<Property> user;

        internal Properties(List<Property> user) { this.user = user; }

        internal void Add(string name, short type, Func<object> get, Action<object> set)
        {
            list.Add(new Property { name = name, type = type, get = get, set = set });
        }

        List<Property> All { get { return list.Concat(user).ToList(); } }

        public Property this[object Item]
        {
            get
            {
                var all = All;
                Property p = null;
                if (Item is string) p = all.FirstOrDefault(x => string.Equals(x.name, (string)Item, StringComparison.OrdinalIgnoreCase));
                else if (!Jet.IsMissing(Item)) { int i = Convert.ToInt32(Item); if (i >= 0 && i < all.Count) p = all[i]; }
                if (p == null) throw Jet.Error(3270, "Property not found.");
                return p;
            }
        }

        public short Count { get { return (short)(list.Count + user.Count); } }

        public void Append(object Object)
        {
            var p = (Property)Object;
            if (All.Any(x => string.Equals(x.name, p.name, StringComparison.OrdinalIgnoreCase)))
                throw Jet.Error(3367, "Cannot append. An object with that name already exists in the collection.");
            user.Add(p);
        }

        public IEnumerator GetEnumerator() { return All.GetEnumerator(); }
    }

    public class Property
    {
        internal string name;
        internal short type;
        internal object value;
        internal Func<object> get;
        internal Action<object> set;

        internal static Property Create(object name, object type, object value)
        {
            return new Property
            {
                name = Jet.IsMissing(name) ? "" : name.ToString(),
                type = Jet.IsMissing(type) ? (short)0 : Convert.ToInt16(type),
                value = value
            };
        }

        public string Name { get { return name; } set { if (get != null) throw Jet.Error(3219, "Invalid operation."); name = value; } }
        public short Type { get { return type; } set { if (get != null) throw Jet.Error(3219, "Invalid operation."); type = value; } }

        public object Value
        {
            get { return get != null ? get() : value; }
            set
            {
                if (get == null) { this.value = value; return; }
                if (set == null) throw Jet.Error(3326, "This property is read-only.");
                set(value);
            }
        }
    }
}
