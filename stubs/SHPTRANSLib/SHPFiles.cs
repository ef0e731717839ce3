// Stand-in for the SHPTRANSLib shapefile translator, which can't be had here. ShapeTranslate reads an
// ESRI shapefile (.shp, main file only) and writes it out as plain text, one value list a line,
// numbers in invariant culture separated by single spaces:
//   line 1:  FileCode FileLength Version ShapeType            (FileLength in 16-bit words, as in the file)
//   line 2:  Xmin Ymin Xmax Ymax Zmin Zmax Mmin Mmax            (the file's bounding box)
//   line 3:  NumberOfRecords
//   then for each record:
//     ShapeType NumberOfParts NumberOfPoints
//     Xmin Ymin Xmax Ymax                                     (the record's box; a point's own X Y X Y)
//     the start index of each part (0-based), or an empty line when the record has no parts
//     one line per point: X Y Z M                             (Z and M are 0 where the type has none)
using System.Globalization;
using System.IO;
using System.Linq;

namespace SHPTRANSLib
{
    public class SHPFiles
    {
        public void ShapeTranslate(ref string asShapeFile, ref string asOutputFile)
        {
            using (var r = new BinaryReader(File.OpenRead(asShapeFile)))
            using (var w = new StreamWriter(asOutputFile))
            {
                int fileCode = BigEndian(r);
                r.BaseStream.Seek(24, SeekOrigin.Begin);
                int fileLength = BigEndian(r), version = r.ReadInt32(), shapeType = r.ReadInt32();
                w.WriteLine(Join(fileCode, fileLength, version, shapeType));
                w.WriteLine(Join(Enumerable.Range(0, 8).Select(i => (object)r.ReadDouble()).ToArray()));
                var records = new StringWriter();
                int count = 0;
                long end = fileLength * 2L;
                while (r.BaseStream.Position + 8 <= end)
                {
                    r.ReadInt32();
                    long next = r.BaseStream.Position + 4 + BigEndian(r) * 2L;
                    WriteRecord(r, records);
                    r.BaseStream.Seek(next, SeekOrigin.Begin);
                    count++;
                }
                w.WriteLine(count);
                w.Write(records.ToString());
            }
        }

        static void WriteRecord(BinaryReader r, TextWriter w)
        {
            int type = r.ReadInt32();
            bool hasZ = type == 11 || type == 13 || type == 15 || type == 18;
            bool hasM = hasZ || type == 21 || type == 23 || type == 25 || type == 28;
            if (type == 0) { w.WriteLine(Join(0, 0, 0)); w.WriteLine(Join(0, 0, 0, 0)); w.WriteLine(); return; }
            if (type == 1 || type == 11 || type == 21)
            {
                double x = r.ReadDouble(), y = r.ReadDouble();
                double z = hasZ ? r.ReadDouble() : 0, m = hasM ? r.ReadDouble() : 0;
                w.WriteLine(Join(type, 0, 1));
                w.WriteLine(Join(x, y, x, y));
                w.WriteLine();
                w.WriteLine(Join(x, y, z, m));
                return;
            }
            var box = Enumerable.Range(0, 4).Select(i => r.ReadDouble()).ToArray();
            bool multiPoint = type == 8 || type == 18 || type == 28;
            int parts = multiPoint ? 0 : r.ReadInt32(), points = r.ReadInt32();
            var starts = Enumerable.Range(0, parts).Select(i => r.ReadInt32()).ToArray();
            var xy = Enumerable.Range(0, points).Select(i => new[] { r.ReadDouble(), r.ReadDouble() }).ToArray();
            var zs = new double[points];
            var ms = new double[points];
            if (hasZ) { r.ReadBytes(16); for (int i = 0; i < points; i++) zs[i] = r.ReadDouble(); }
            if (hasM && r.BaseStream.Position + 16 + 8L * points <= r.BaseStream.Length)
            { r.ReadBytes(16); for (int i = 0; i < points; i++) ms[i] = r.ReadDouble(); }
            w.WriteLine(Join(type, parts, points));
            w.WriteLine(Join(box[0], box[1], box[2], box[3]));
            w.WriteLine(Join(starts.Cast<object>().ToArray()));
            for (int i = 0; i < points; i++) w.WriteLine(Join(xy[i][0], xy[i][1], zs[i], ms[i]));
        }

        static int BigEndian(BinaryReader r)
        {
            var b = r.ReadBytes(4);
            return (b[0] << 24) | (b[1] << 16) | (b[2] << 8) | b[3];
        }

        static string Join(params object[] values) =>
            string.Join(" ", values.Select(v => System.Convert.ToString(v, CultureInfo.InvariantCulture)));
    }
}
