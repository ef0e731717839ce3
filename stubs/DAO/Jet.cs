// Stands in for the Jet database engine under DAO: errors, field types and values, and Jet SQL
// rewritten for SQLite.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Runtime.InteropServices;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace DAO
{
    internal static class Jet
    {
        // An exception whose Err.Number in Visual Basic is the Jet error number.
        internal static COMException Error(int number, string message)
        {
            return new COMException(message, unchecked((int)0x800A0000) | number);
        }

        internal static Exception Map(Exception e)
        {
            if (e is COMException) return e;
            var s = e as SqliteException;
            if (s == null) return e;
            string m = s.Message.ToLowerInvariant();
            if (m.Contains("unique constraint") || m.Contains("is not unique") || m.Contains("primary key must be unique"))
                return Error(3022, "The changes you requested to the table were not successful because they would create duplicate values in the index, primary key, or relationship.");
            if (m.Contains("not null constraint") || m.Contains("may not be null")) return Error(3314, "You must enter a value in this field.");
            if (m.Contains("no such table")) return Error(3078, "The database engine cannot find the input table or query. " + s.Message);
            if (m.Contains("no such column")) return Error(3061, "Too few parameters. " + s.Message);
            if (m.Contains("already exists")) return Error(3010, "Table already exists. " + s.Message);
            if (m.Contains("not a database") || m.Contains("malformed")) return Error(3343, "Unrecognized database format.");
            if (m.Contains("locked") || m.Contains("busy")) return Error(3260, "Couldn't update; currently locked.");
            if (m.Contains("readonly")) return Error(3027, "Cannot update. Database or object is read-only.");
            if (m.Contains("unable to open")) return Error(3044, "Not a valid path. " + s.Message);
            if (m.Contains("syntax error") || m.Contains("incomplete input") || m.Contains("unrecognized token"))
                return Error(3075, "Syntax error in query expression. " + s.Message);
            if (m.Contains("cannot drop") || m.Contains("error in index") || m.Contains("after drop column"))
                return Error(3280, "Can't delete a field that is part of an index or is needed by the system.");
            return Error(3000, s.Message);
        }

        internal static string Q(string name) { return "[" + name + "]"; }

        internal static bool IsMissing(object o) { return o == null || o is DBNull || o is System.Reflection.Missing; }

        // Jet object names: at most 64 characters, no leading space, none of . ! ` [ ] or control characters.
        internal static void CheckName(string name)
        {
            if (string.IsNullOrEmpty(name) || name.Length > 64 || name[0] == ' ' || name.IndexOfAny(".!`[]".ToCharArray()) >= 0 || Regex.IsMatch(name, "[\\x00-\\x1f]"))
                throw Error(3125, "'" + name + "' is not a valid name.");
        }

        internal static int DefaultSize(int type)
        {
            switch (type)
            {
                case (int)DataTypeEnum.dbBoolean: case (int)DataTypeEnum.dbByte: return 1;
                case (int)DataTypeEnum.dbInteger: return 2;
                case (int)DataTypeEnum.dbLong: case (int)DataTypeEnum.dbSingle: return 4;
                case (int)DataTypeEnum.dbCurrency: case (int)DataTypeEnum.dbDouble: case (int)DataTypeEnum.dbDate: case (int)DataTypeEnum.dbBigInt: case (int)DataTypeEnum.dbFloat: case (int)DataTypeEnum.dbTime: case (int)DataTypeEnum.dbTimeStamp: return 8;
                case (int)DataTypeEnum.dbText: return 255;
                case (int)DataTypeEnum.dbGUID: return 16;
                case (int)DataTypeEnum.dbNumeric: case (int)DataTypeEnum.dbDecimal: return 17;
                default: return 0;
            }
        }

        static string TypeName(int type) { return Enum.IsDefined(typeof(DataTypeEnum), type) ? ((DataTypeEnum)type).ToString() : "dbText"; }

        static string Affinity(int type)
        {
            switch (type)
            {
                case (int)DataTypeEnum.dbBoolean: case (int)DataTypeEnum.dbByte: case (int)DataTypeEnum.dbInteger: case (int)DataTypeEnum.dbLong: case (int)DataTypeEnum.dbBigInt: return "INT";
                case (int)DataTypeEnum.dbCurrency: case (int)DataTypeEnum.dbSingle: case (int)DataTypeEnum.dbDouble: case (int)DataTypeEnum.dbNumeric: case (int)DataTypeEnum.dbDecimal: case (int)DataTypeEnum.dbFloat: return "REAL";
                case (int)DataTypeEnum.dbBinary: case (int)DataTypeEnum.dbLongBinary: case (int)DataTypeEnum.dbVarBinary: return "BLOB";
                default: return "TEXT";
            }
        }

        internal static bool IsText(int type) { return type == (int)DataTypeEnum.dbText || type == (int)DataTypeEnum.dbMemo || type == (int)DataTypeEnum.dbChar || type == (int)DataTypeEnum.dbGUID; }

        // The column declaration carries the DAO field's definition: e.g. "dbText ZEROLENGTH TEXT(50)".
        internal static string ColumnSql(Field f)
        {
            var sb = new StringBuilder(Q(f.name)).Append(' ').Append(TypeName(f.type));
            if ((f.attributes & (int)FieldAttributeEnum.dbAutoIncrField) != 0) sb.Append(" COUNTER");
            if (f.allowZeroLength) sb.Append(" ZEROLENGTH");
            if (f.required) sb.Append(" REQUIRED");
            sb.Append(' ').Append(Affinity(f.type));
            if (f.type == (int)DataTypeEnum.dbText || f.type == (int)DataTypeEnum.dbChar || f.type == (int)DataTypeEnum.dbBinary) sb.Append('(').Append(f.size > 0 ? f.size : 255).Append(')');
            // SQLite's NOCASE folds only ASCII letters, so in this stub accented letters of
            // different case still count as different in comparisons and unique indexes, while Jet
            // compares text case-insensitively for those letters as well.
            if (IsText(f.type)) sb.Append(" COLLATE NOCASE");
            if (f.defaultValue != null) sb.Append(" DEFAULT ").Append(DefaultSql(f.defaultValue.ToString()));
            return sb.ToString();
        }

        static readonly Regex DeclRx = new Regex(@"^(db\w+)((?:\s+(?:COUNTER|ZEROLENGTH|REQUIRED))*)\s+\w+(?:\s*\((\d+)\))?", RegexOptions.IgnoreCase);

        // Reads back a column declaration (a DAO one, or SQLite's own types by affinity).
        internal static void ParseDecl(Field f, string decl)
        {
            decl = decl ?? "";
            var m = DeclRx.Match(decl);
            DataTypeEnum t;
            if (m.Success && Enum.TryParse(m.Groups[1].Value, true, out t))
            {
                f.type = (int)t;
                string flags = m.Groups[2].Value.ToUpperInvariant();
                if (flags.Contains("COUNTER")) f.attributes |= (int)FieldAttributeEnum.dbAutoIncrField;
                f.allowZeroLength = flags.Contains("ZEROLENGTH");
                f.required = flags.Contains("REQUIRED");
                f.size = m.Groups[3].Success ? int.Parse(m.Groups[3].Value) : DefaultSize(f.type);
                return;
            }
            string u = decl.ToUpperInvariant();
            if (u.Contains("INT")) f.type = (int)DataTypeEnum.dbLong;
            else if (u.Contains("CHAR") || u.Contains("CLOB") || u.Contains("TEXT")) f.type = (int)DataTypeEnum.dbText;
            else if (u.Contains("BLOB")) f.type = (int)DataTypeEnum.dbLongBinary;
            else if (u.Contains("REAL") || u.Contains("FLOA") || u.Contains("DOUB") || u.Contains("NUM")) f.type = (int)DataTypeEnum.dbDouble;
            else if (u.Contains("DATE") || u.Contains("TIME")) f.type = (int)DataTypeEnum.dbDate;
            else f.type = 0;
            f.size = f.type == (int)DataTypeEnum.dbText ? 255 : DefaultSize(f.type);
            f.allowZeroLength = f.type == (int)DataTypeEnum.dbText;
        }

        // DAO's DefaultValue text ("0", "\"abc\"", "Yes") as an SQLite DEFAULT term, and back.
        static string DefaultSql(string v)
        {
            v = v.Trim();
            if (v.StartsWith("=")) v = v.Substring(1).Trim();
            double d;
            if (double.TryParse(v, NumberStyles.Float, CultureInfo.InvariantCulture, out d)) return v;
            string l = v.ToLowerInvariant();
            if (l == "true" || l == "yes" || l == "on") return "-1";
            if (l == "false" || l == "no" || l == "off") return "0";
            if (v.Length >= 2 && (v[0] == '"' && v[v.Length - 1] == '"' || v[0] == '\'' && v[v.Length - 1] == '\''))
                v = v.Substring(1, v.Length - 2);
            return "'" + v.Replace("'", "''") + "'";
        }

        internal static string DefaultFromSql(string v)
        {
            if (v == null) return null;
            if (v.Length >= 2 && v[0] == '\'' && v[v.Length - 1] == '\'') return "\"" + v.Substring(1, v.Length - 2).Replace("''", "'") + "\"";
            return v;
        }

        // The value a default gives a new record (as DAO fills it in at AddNew).
        internal static object DefaultValueOf(Field f)
        {
            if (f.defaultValue == null) return DBNull.Value;
            string s = DefaultSql(f.defaultValue.ToString());
            object v;
            if (s.StartsWith("'")) v = s.Substring(1, s.Length - 2).Replace("''", "'");
            else v = double.Parse(s, CultureInfo.InvariantCulture);
            try { return Convert(v, f, true); } catch (COMException) { return DBNull.Value; }
        }

        internal const string DateFormat = "yyyy-MM-dd HH:mm:ss";
        static readonly Regex IsoDate = new Regex(@"^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$");
        static readonly CultureInfo US = new CultureInfo("en-US");

        // Jet reads #...# literals the US way (month first); the program writes them with CStr(Date).
        internal static bool TryParseDate(string s, bool usFirst, out DateTime d)
        {
            s = s.Trim();
            if (DateTime.TryParseExact(s, DateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, out d)) return true;
            var cultures = usFirst ? new[] { US, CultureInfo.CurrentCulture, CultureInfo.InvariantCulture } : new[] { CultureInfo.CurrentCulture, US, CultureInfo.InvariantCulture };
            foreach (var c in cultures)
                if (DateTime.TryParse(s, c, DateTimeStyles.AllowWhiteSpaces, out d)) return true;
            return false;
        }

        // A value read from SQLite, as DAO hands it out for the field's type.
        internal static object FromDb(object raw, int type)
        {
            if (raw == null || raw is DBNull) return DBNull.Value;
            try
            {
                switch (type)
                {
                    case 0:
                        if (raw is long && (long)raw >= int.MinValue && (long)raw <= int.MaxValue) return (int)(long)raw;
                        if (raw is string && IsoDate.IsMatch((string)raw)) return DateTime.ParseExact((string)raw, DateFormat, CultureInfo.InvariantCulture);
                        return raw;
                    case (int)DataTypeEnum.dbBoolean: return System.Convert.ToDouble(raw, CultureInfo.InvariantCulture) != 0;
                    case (int)DataTypeEnum.dbByte: return System.Convert.ToByte(raw, CultureInfo.InvariantCulture);
                    case (int)DataTypeEnum.dbInteger: return System.Convert.ToInt16(raw, CultureInfo.InvariantCulture);
                    case (int)DataTypeEnum.dbLong: return System.Convert.ToInt32(raw, CultureInfo.InvariantCulture);
                    case (int)DataTypeEnum.dbCurrency: case (int)DataTypeEnum.dbNumeric: case (int)DataTypeEnum.dbDecimal: return System.Convert.ToDecimal(raw, CultureInfo.InvariantCulture);
                    case (int)DataTypeEnum.dbSingle: return System.Convert.ToSingle(raw, CultureInfo.InvariantCulture);
                    case (int)DataTypeEnum.dbDouble: case (int)DataTypeEnum.dbFloat: return System.Convert.ToDouble(raw, CultureInfo.InvariantCulture);
                    case (int)DataTypeEnum.dbBigInt: return System.Convert.ToInt64(raw, CultureInfo.InvariantCulture);
                    case (int)DataTypeEnum.dbDate: case (int)DataTypeEnum.dbTime: case (int)DataTypeEnum.dbTimeStamp:
                        if (raw is string) { DateTime d; if (TryParseDate((string)raw, false, out d)) return d; return raw; }
                        if (raw is double || raw is long) return DateTime.FromOADate(System.Convert.ToDouble(raw));
                        return raw;
                    case (int)DataTypeEnum.dbBinary: case (int)DataTypeEnum.dbLongBinary: case (int)DataTypeEnum.dbVarBinary:
                        return raw is string ? Encoding.UTF8.GetBytes((string)raw) : raw;
                    default:
                        if (raw is byte[]) return Encoding.UTF8.GetString((byte[])raw);
                        if (raw is double) return ((double)raw).ToString("R", CultureInfo.InvariantCulture);
                        return System.Convert.ToString(raw, CultureInfo.InvariantCulture);
                }
            }
            catch (FormatException) { return raw; }
            catch (InvalidCastException) { return raw; }
            catch (OverflowException) { return raw; }
        }

        // A value the program assigns, converted to the field's type (Jet's conversion errors).
        internal static object Convert(object v, Field f, bool quiet = false)
        {
            if (v == null || v is DBNull) return DBNull.Value;
            int type = f.type;
            try
            {
                switch (type)
                {
                    case (int)DataTypeEnum.dbBoolean:
                        if (v is bool) return v;
                        if (v is string) { string s = ((string)v).Trim().ToLowerInvariant(); if (s == "true" || s == "yes" || s == "on") return true; if (s == "false" || s == "no" || s == "off") return false; }
                        return System.Convert.ToDouble(v, CultureInfo.CurrentCulture) != 0;
                    case (int)DataTypeEnum.dbByte: return System.Convert.ToByte(Num(v));
                    case (int)DataTypeEnum.dbInteger: return System.Convert.ToInt16(Num(v));
                    case (int)DataTypeEnum.dbLong: return System.Convert.ToInt32(Num(v));
                    case (int)DataTypeEnum.dbBigInt: return System.Convert.ToInt64(Num(v));
                    case (int)DataTypeEnum.dbCurrency: case (int)DataTypeEnum.dbNumeric: case (int)DataTypeEnum.dbDecimal: return System.Convert.ToDecimal(Num(v));
                    case (int)DataTypeEnum.dbSingle: return System.Convert.ToSingle(Num(v));
                    case (int)DataTypeEnum.dbDouble: case (int)DataTypeEnum.dbFloat: return Num(v);
                    case (int)DataTypeEnum.dbDate: case (int)DataTypeEnum.dbTime: case (int)DataTypeEnum.dbTimeStamp:
                        if (v is DateTime) return v;
                        if (v is string) { DateTime d; if (TryParseDate((string)v, false, out d)) return d; throw new FormatException(); }
                        return DateTime.FromOADate(Num(v));
                    case (int)DataTypeEnum.dbBinary: case (int)DataTypeEnum.dbLongBinary: case (int)DataTypeEnum.dbVarBinary:
                        if (v is byte[]) return v;
                        if (v is string) return Encoding.Unicode.GetBytes((string)v);
                        throw new InvalidCastException();
                    default:
                        string t;
                        if (v is DateTime) { var d = (DateTime)v; t = d.TimeOfDay == TimeSpan.Zero ? d.ToString("d") : d.ToString("G"); }
                        else if (v is bool) t = (bool)v ? "True" : "False";
                        else if (v is byte[]) t = Encoding.Unicode.GetString((byte[])v);
                        else t = System.Convert.ToString(v, CultureInfo.CurrentCulture);
                        if ((type == (int)DataTypeEnum.dbText || type == (int)DataTypeEnum.dbChar) && f.size > 0 && t.Length > f.size && !quiet)
                            throw Error(3163, "The field is too small to accept the amount of data you attempted to add.");
                        return t;
                }
            }
            catch (OverflowException) { throw Error(3349, "Numeric field overflow."); }
            catch (FormatException) { throw Error(3421, "Data type conversion error."); }
            catch (InvalidCastException) { throw Error(3421, "Data type conversion error."); }
        }

        static double Num(object v)
        {
            if (v is string) return double.Parse((string)v, NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.CurrentCulture);
            if (v is bool) return (bool)v ? -1 : 0;
            if (v is DateTime) return ((DateTime)v).ToOADate();
            return System.Convert.ToDouble(v, CultureInfo.InvariantCulture);
        }

        // A DAO-typed value as stored in SQLite (True = -1, dates as sortable text).
        internal static object ToDb(object v)
        {
            if (v == null || v is DBNull) return DBNull.Value;
            if (v is bool) return (bool)v ? -1L : 0L;
            if (v is DateTime) return ((DateTime)v).ToString(DateFormat, CultureInfo.InvariantCulture);
            if (v is float) return (double)(float)v;
            if (v is decimal) return (double)(decimal)v;
            return v;
        }

        // ---- Jet SQL ----
        internal enum K { Ws, Word, Name, Str, Num, Punct }
        internal struct Tok { public K Kind; public string Text; public Tok(K k, string t) { Kind = k; Text = t; } }

        static string Lit(string s) { return "'" + s.Replace("'", "''") + "'"; }

        internal static List<Tok> Lex(string sql)
        {
            var r = new List<Tok>();
            int i = 0, n = sql.Length;
            while (i < n)
            {
                char c = sql[i];
                int j = i + 1;
                if (char.IsWhiteSpace(c)) { while (j < n && char.IsWhiteSpace(sql[j])) j++; r.Add(new Tok(K.Ws, sql.Substring(i, j - i))); }
                else if (c == '[') { j = sql.IndexOf(']', i); if (j < 0) j = n - 1; j++; r.Add(new Tok(K.Name, sql.Substring(i, j - i))); }
                else if (c == '\'' || c == '"')
                {
                    var sb = new StringBuilder();
                    while (j < n) { if (sql[j] == c) { if (j + 1 < n && sql[j + 1] == c) { sb.Append(c); j += 2; continue; } j++; break; } sb.Append(sql[j]); j++; }
                    r.Add(new Tok(K.Str, sb.ToString()));
                }
                else if (c == '#')
                {
                    int e = sql.IndexOf('#', i + 1);
                    DateTime d;
                    if (e > i && sql.IndexOf('\n', i, e - i) < 0 && TryParseDate(sql.Substring(i + 1, e - i - 1), true, out d))
                    { r.Add(new Tok(K.Str, d.ToString(DateFormat, CultureInfo.InvariantCulture))); j = e + 1; }
                    else r.Add(new Tok(K.Punct, "#"));
                }
                else if (char.IsLetter(c) || c == '_') { while (j < n && (char.IsLetterOrDigit(sql[j]) || sql[j] == '_')) j++; r.Add(new Tok(K.Word, sql.Substring(i, j - i))); }
                else if (char.IsDigit(c) || c == '.' && j < n && char.IsDigit(sql[j]))
                {
                    while (j < n && (char.IsDigit(sql[j]) || sql[j] == '.')) j++;
                    if (j < n && (sql[j] == 'e' || sql[j] == 'E') && j + 1 < n && (char.IsDigit(sql[j + 1]) || (sql[j + 1] == '-' || sql[j + 1] == '+') && j + 2 < n && char.IsDigit(sql[j + 2])))
                    { j += 2; while (j < n && char.IsDigit(sql[j])) j++; }
                    r.Add(new Tok(K.Num, sql.Substring(i, j - i)));
                }
                else { if ((c == '<' || c == '>' || c == '!') && j < n && (sql[j] == '=' || sql[j] == '>')) j++; r.Add(new Tok(K.Punct, sql.Substring(i, j - i))); }
                i = j;
            }
            return r;
        }

        internal static bool Is(Tok t, string word) { return t.Kind == K.Word && string.Equals(t.Text, word, StringComparison.OrdinalIgnoreCase); }

        // Jet SQL to SQLite: string and #date# literals, True/False as -1/0, Like with * and ?,
        // DELETE * FROM and DELETE [t].col FROM.
        internal static List<Tok> Translate(string sql)
        {
            var t = Lex(sql);
            var o = new List<Tok>();
            for (int i = 0; i < t.Count; i++)
            {
                var k = t[i];
                if (k.Kind == K.Word && (Is(k, "true") || Is(k, "false")))
                {
                    o.Add(new Tok(K.Num, Is(k, "true") ? "-1" : "0"));
                    continue;
                }
                if (k.Kind == K.Str && LastWord(o, "like"))
                {
                    var p = new StringBuilder();
                    bool esc = false;
                    foreach (char ch in k.Text)
                    {
                        // Only * and ? become wildcards in this stub; Jet's # (any digit) and
                        // [charlist] patterns in a Like string reach SQLite as literal characters,
                        // whereas Jet matches them as patterns.
                        if (ch == '*') p.Append('%');
                        else if (ch == '?') p.Append('_');
                        else if (ch == '%' || ch == '_' || ch == '\\') { p.Append('\\').Append(ch); esc = true; }
                        else p.Append(ch);
                    }
                    o.Add(new Tok(K.Str, p.ToString()));
                    if (esc) o.Add(new Tok(K.Punct, " ESCAPE '\\'"));
                    continue;
                }
                // Every other token passes through unchanged, so Jet's & string concatenation
                // reaches SQLite, where & is a bitwise AND of numbers.
                o.Add(k);
            }
            // DELETE <anything> FROM -> DELETE FROM
            int first = o.FindIndex(x => x.Kind != K.Ws);
            if (first >= 0 && Is(o[first], "delete"))
            {
                int from = o.FindIndex(first + 1, x => Is(x, "from"));
                if (from > first + 1) o.RemoveRange(first + 1, from - first - 1);
                o.Insert(first + 1, new Tok(K.Ws, " "));
            }
            return o;
        }

        static bool LastWord(List<Tok> o, string w)
        {
            for (int i = o.Count - 1; i >= 0; i--)
            {
                if (o[i].Kind == K.Ws) continue;
                return Is(o[i], w);
            }
            return false;
        }

        internal static string Text(List<Tok> toks, int from = 0, int to = -1)
        {
            if (to < 0) to = toks.Count;
            var sb = new StringBuilder();
            for (int i = from; i < to; i++)
                sb.Append(toks[i].Kind == K.Str ? Lit(toks[i].Text) : toks[i].Text);
            return sb.ToString();
        }

        internal static string Unbracket(string name)
        {
            return name.StartsWith("[") && name.EndsWith("]") ? name.Substring(1, name.Length - 2) : name;
        }
    }
}
