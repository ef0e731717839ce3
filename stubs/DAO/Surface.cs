// Stands in for the DAO 3.6 object model (DBEngine, Workspace, Database, Recordset, TableDef, Field, Index, Property).
using System;
using System.Collections;

namespace DAO
{
    public class DBEngine
    {
        public Workspaces Workspaces { get { throw new NotSupportedException(); } }
        public void CompactDatabase(string SrcName, string DstName, object DstLocale = null, object Options = null, object SrcLocale = null) { throw new NotSupportedException(); }
    }

    public class Workspaces : IEnumerable
    {
        public Workspace this[object Item] { get { throw new NotSupportedException(); } }
        public int Count { get { throw new NotSupportedException(); } }
        public IEnumerator GetEnumerator() { throw new NotSupportedException(); }
    }

    public class Workspace
    {
        public string Name { get { throw new NotSupportedException(); } }
        public Database OpenDatabase(string Name, object Options = null, object ReadOnly = null, object Connect = null) { throw new NotSupportedException(); }
        public Database CreateDatabase(string Name, string Connect, object Option = null) { throw new NotSupportedException(); }
        public void Close() { throw new NotSupportedException(); }
    }

    public class Database
    {
        public string Name { get { throw new NotSupportedException(); } }
        public TableDefs TableDefs { get { throw new NotSupportedException(); } }
        public Recordset OpenRecordset(string Name, object Type = null, object Options = null, object LockEdit = null) { throw new NotSupportedException(); }
        public void Execute(string Query, object Options = null) { throw new NotSupportedException(); }
        public TableDef CreateTableDef(object Name = null, object Attributes = null, object SourceTableName = null, object Connect = null) { throw new NotSupportedException(); }
        public void Close() { throw new NotSupportedException(); }
    }

    public class TableDefs : IEnumerable
    {
        public TableDef this[object Item] { get { throw new NotSupportedException(); } }
        public short Count { get { throw new NotSupportedException(); } }
        public void Append(object Object) { throw new NotSupportedException(); }
        public void Delete(string Name) { throw new NotSupportedException(); }
        public void Refresh() { throw new NotSupportedException(); }
        public IEnumerator GetEnumerator() { throw new NotSupportedException(); }
    }

    public class TableDef
    {
        public string Name { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public Fields Fields { get { throw new NotSupportedException(); } }
        public Indexes Indexes { get { throw new NotSupportedException(); } }
        public Properties Properties { get { throw new NotSupportedException(); } }
        public Field CreateField(object Name = null, object Type = null, object Size = null) { throw new NotSupportedException(); }
        public Index CreateIndex(object Name = null) { throw new NotSupportedException(); }
        public Property CreateProperty(object Name = null, object Type = null, object Value = null, object DDL = null) { throw new NotSupportedException(); }
    }

    public class Fields : IEnumerable
    {
        public Field this[object Item] { get { throw new NotSupportedException(); } }
        public short Count { get { throw new NotSupportedException(); } }
        public void Append(object Object) { throw new NotSupportedException(); }
        public void Delete(string Name) { throw new NotSupportedException(); }
        public void Refresh() { throw new NotSupportedException(); }
        public IEnumerator GetEnumerator() { throw new NotSupportedException(); }
    }

    public class Field
    {
        public object Value { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public string Name { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public short Type { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public int Size { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public int Attributes { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public bool AllowZeroLength { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public bool Required { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public object DefaultValue { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public string SourceField { get { throw new NotSupportedException(); } }
        public Properties Properties { get { throw new NotSupportedException(); } }
        public Property CreateProperty(object Name = null, object Type = null, object Value = null, object DDL = null) { throw new NotSupportedException(); }
        public int FieldSize() { throw new NotSupportedException(); }
        public object GetChunk(int Offset, int Bytes) { throw new NotSupportedException(); }
        public void AppendChunk(object Val) { throw new NotSupportedException(); }
    }

    public class Indexes : IEnumerable
    {
        public Index this[object Item] { get { throw new NotSupportedException(); } }
        public short Count { get { throw new NotSupportedException(); } }
        public void Append(object Object) { throw new NotSupportedException(); }
        public void Delete(object Name) { throw new NotSupportedException(); }
        public void Refresh() { throw new NotSupportedException(); }
        public IEnumerator GetEnumerator() { throw new NotSupportedException(); }
    }

    public class Index
    {
        public string Name { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public bool Primary { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public bool Unique { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public bool IgnoreNulls { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public bool Foreign { get { throw new NotSupportedException(); } }
        public Fields Fields { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public Properties Properties { get { throw new NotSupportedException(); } }
        public Field CreateField(object Name = null, object Type = null, object Size = null) { throw new NotSupportedException(); }
        public Property CreateProperty(object Name = null, object Type = null, object Value = null, object DDL = null) { throw new NotSupportedException(); }
    }

    public class Properties : IEnumerable
    {
        public Property this[object Item] { get { throw new NotSupportedException(); } }
        public short Count { get { throw new NotSupportedException(); } }
        public void Append(object Object) { throw new NotSupportedException(); }
        public IEnumerator GetEnumerator() { throw new NotSupportedException(); }
    }

    public class Property
    {
        public string Name { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public short Type { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public object Value { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
    }

    public class Recordset
    {
        public string Name { get { throw new NotSupportedException(); } }
        public Fields Fields { get { throw new NotSupportedException(); } }
        public Field this[object Item] { get { throw new NotSupportedException(); } }
        public string Index { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public bool NoMatch { get { throw new NotSupportedException(); } }
        public bool EOF { get { throw new NotSupportedException(); } }
        public bool BOF { get { throw new NotSupportedException(); } }
        public int RecordCount { get { throw new NotSupportedException(); } }
        public void Seek(string Comparison, params object[] Keys) { throw new NotSupportedException(); }
        public void FindFirst(string Criteria) { throw new NotSupportedException(); }
        public void FindNext(string Criteria) { throw new NotSupportedException(); }
        public void MoveFirst() { throw new NotSupportedException(); }
        public void MoveNext() { throw new NotSupportedException(); }
        public void MovePrevious() { throw new NotSupportedException(); }
        public void MoveLast(int Options = 0) { throw new NotSupportedException(); }
        public void AddNew() { throw new NotSupportedException(); }
        public void Edit() { throw new NotSupportedException(); }
        public void Update(int Type = 1, bool Force = false) { throw new NotSupportedException(); }
        public void Delete() { throw new NotSupportedException(); }
        public void Close() { throw new NotSupportedException(); }
    }
}
