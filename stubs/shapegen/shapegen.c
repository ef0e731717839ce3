/* Stand-in for the program's native library shapegen.dll: Convert(FileType, TempFile, ShapeName)
 * (modOutputFunctions.ExportTemporaryPointFileToPointShapeFile / ...PolygonFileToAreaShapeFile)
 * writes an ESRI shapefile, ShapeName.shp with its index ShapeName.shx and attribute table
 * ShapeName.dbf (dBASE III).
 * FileType 0, points: the file ExportCurrentMapPointResultsToTemporaryFile writes (the column
 * count; the column names "Easting, Northing, Included, Value[, Exceeds][, Label]"; then one
 * point a line, True/False for the flags, the label last). Each point is a Point record, its
 * columns its attributes.
 * FileType 3, polygons: the file ExportCurrentMapPolygonsToTemporaryFile writes, a record each:
 * "1", the segment count and one "x1,y1,x2,y2" line a segment (a drawn polygon, or a rectangle's
 * top and bottom sides), or "2" and two opposite corners "x,y" of an ellipse's bounding box. Each
 * is a Polygon record with one closed ring, clockwise as the format asks (the segments joined
 * end to nearest end; the ellipse as 72 points), its attribute the record number.
 * Returns 1, or 0 on failure. */
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

typedef struct { double *xy; int n, cap; } Ring;
typedef struct { char name[11], type; int width, decimals; } Field;

static void shp_path(char *dst, const char *src, const char *ext)
{
    int i;
    for (i = 0; src[i] && i < 1000; i++) dst[i] = src[i] == '\\' ? '/' : src[i];
    strcpy(dst + i, ext);
}

static void put_be(FILE *f, int v)
{
    unsigned char b[4] = { (unsigned char)(v >> 24), (unsigned char)(v >> 16), (unsigned char)(v >> 8), (unsigned char)v };
    fwrite(b, 1, 4, f);
}

static void put_le(FILE *f, int v)
{
    unsigned char b[4] = { (unsigned char)v, (unsigned char)(v >> 8), (unsigned char)(v >> 16), (unsigned char)(v >> 24) };
    fwrite(b, 1, 4, f);
}

static void put_double(FILE *f, double d)
{
    unsigned char b[8];
    unsigned long long u;
    int i;
    memcpy(&u, &d, 8);
    for (i = 0; i < 8; i++) b[i] = (unsigned char)(u >> (8 * i));
    fwrite(b, 1, 8, f);
}

static void ring_add(Ring *r, double x, double y)
{
    if (r->n == r->cap) r->xy = realloc(r->xy, (r->cap = r->cap * 2 + 16) * 2 * sizeof(double));
    r->xy[2 * r->n] = x;
    r->xy[2 * r->n + 1] = y;
    r->n++;
}

static void box_of(const Ring *r, double b[4])
{
    int i;
    b[0] = b[2] = r->xy[0];
    b[1] = b[3] = r->xy[1];
    for (i = 1; i < r->n; i++) {
        if (r->xy[2 * i] < b[0]) b[0] = r->xy[2 * i];
        if (r->xy[2 * i + 1] < b[1]) b[1] = r->xy[2 * i + 1];
        if (r->xy[2 * i] > b[2]) b[2] = r->xy[2 * i];
        if (r->xy[2 * i + 1] > b[3]) b[3] = r->xy[2 * i + 1];
    }
}

/* The 100-byte header of the .shp and the .shx: file length in 16-bit words, shape type, box. */
static void shp_header(FILE *f, int words, int type, const double b[4])
{
    int i;
    put_be(f, 9994);
    for (i = 0; i < 5; i++) put_be(f, 0);
    put_be(f, words);
    put_le(f, 1000);
    put_le(f, type);
    for (i = 0; i < 4; i++) put_double(f, b[i]);
    for (i = 0; i < 4; i++) put_double(f, 0);
}

/* Writes the .shp and .shx for records 0..count-1: rings[k] holds a point (type 1) or a closed
 * ring (type 5). */
static int shp_write(const char *base, int type, Ring *rings, int count)
{
    char path[1024];
    double b[4] = { 0, 0, 0, 0 }, rb[4];
    int k, i, words = 50, *len = malloc((count + 1) * sizeof(int));
    FILE *shp, *shx;

    for (k = 0; k < count; k++) {
        len[k] = type == 1 ? 10 : (48 + 16 * rings[k].n) / 2;
        words += 4 + len[k];
        box_of(&rings[k], rb);
        if (k == 0) memcpy(b, rb, sizeof b);
        if (rb[0] < b[0]) b[0] = rb[0];
        if (rb[1] < b[1]) b[1] = rb[1];
        if (rb[2] > b[2]) b[2] = rb[2];
        if (rb[3] > b[3]) b[3] = rb[3];
    }
    shp_path(path, base, ".shp");
    if (!(shp = fopen(path, "wb"))) { free(len); return 0; }
    shp_path(path, base, ".shx");
    if (!(shx = fopen(path, "wb"))) { fclose(shp); free(len); return 0; }
    shp_header(shp, words, type, b);
    shp_header(shx, 50 + 4 * count, type, b);
    for (k = 0, words = 50; k < count; k++) {
        put_be(shx, words);
        put_be(shx, len[k]);
        put_be(shp, k + 1);
        put_be(shp, len[k]);
        put_le(shp, type);
        if (type == 1) {
            put_double(shp, rings[k].xy[0]);
            put_double(shp, rings[k].xy[1]);
        } else {
            box_of(&rings[k], rb);
            for (i = 0; i < 4; i++) put_double(shp, rb[i]);
            put_le(shp, 1);
            put_le(shp, rings[k].n);
            put_le(shp, 0);
            for (i = 0; i < 2 * rings[k].n; i++) put_double(shp, rings[k].xy[i]);
        }
        words += 4 + len[k];
    }
    fclose(shp);
    fclose(shx);
    free(len);
    return 1;
}

/* The .dbf: cells[k * nfields + j] is record k's value of field j, as text. */
static int dbf_write(const char *base, Field *fields, int nfields, char **cells, int count)
{
    char path[1024];
    unsigned char h[32];
    int j, k, reclen = 1;
    time_t now = time(NULL);
    struct tm *t = localtime(&now);
    FILE *f;

    shp_path(path, base, ".dbf");
    if (!(f = fopen(path, "wb"))) return 0;
    for (j = 0; j < nfields; j++) reclen += fields[j].width;
    memset(h, 0, 32);
    h[0] = 3;
    h[1] = (unsigned char)t->tm_year;
    h[2] = (unsigned char)(t->tm_mon + 1);
    h[3] = (unsigned char)t->tm_mday;
    h[4] = (unsigned char)count; h[5] = (unsigned char)(count >> 8);
    h[6] = (unsigned char)(count >> 16); h[7] = (unsigned char)(count >> 24);
    h[8] = (unsigned char)(33 + 32 * nfields); h[9] = (unsigned char)((33 + 32 * nfields) >> 8);
    h[10] = (unsigned char)reclen; h[11] = (unsigned char)(reclen >> 8);
    fwrite(h, 1, 32, f);
    for (j = 0; j < nfields; j++) {
        memset(h, 0, 32);
        memcpy(h, fields[j].name, strlen(fields[j].name));
        h[11] = (unsigned char)fields[j].type;
        h[16] = (unsigned char)fields[j].width;
        h[17] = (unsigned char)fields[j].decimals;
        fwrite(h, 1, 32, f);
    }
    fputc(0x0D, f);
    for (k = 0; k < count; k++) {
        fputc(' ', f);
        for (j = 0; j < nfields; j++) {
            const char *s = cells[k * nfields + j];
            if (fields[j].type == 'C') fprintf(f, "%-*.*s", fields[j].width, fields[j].width, s);
            else if (fields[j].type == 'L') fputc(s[0] == 'T' || s[0] == 't' ? 'T' : 'F', f);
            else fprintf(f, "%*.*s", fields[j].width, fields[j].width, s);
        }
    }
    fputc(0x1A, f);
    fclose(f);
    return 1;
}

/* A number as a dBASE numeric field of width 24 with 10 decimals (or in exponent form). */
static char *dbf_number(double v)
{
    char *s = malloc(32);
    if (fabs(v) < 1e12) snprintf(s, 32, "%.10f", v);
    else snprintf(s, 32, "%.15e", v);
    return s;
}

static char *trim(char *s)
{
    char *e;
    while (*s == ' ' || *s == '\t') s++;
    e = s + strlen(s);
    while (e > s && (e[-1] == ' ' || e[-1] == '\t' || e[-1] == '\r' || e[-1] == '\n')) *--e = 0;
    return s;
}

static int convert_points(FILE *in, const char *base)
{
    char line[4096], *p, *names[8], **cells = NULL;
    Field fields[8];
    Ring *pts = NULL;
    int ncol = 0, count = 0, j, k, ok;
    double xy[2];

    if (!fgets(line, sizeof line, in) || (ncol = atoi(line)) < 4 || ncol > 8 || !fgets(line, sizeof line, in)) return 0;
    for (j = 0, p = strtok(line, ","); j < ncol; j++, p = strtok(NULL, ",")) {
        names[j] = trim(p ? p : "");
        memset(&fields[j], 0, sizeof fields[j]);
        snprintf(fields[j].name, sizeof fields[j].name, "%s", names[j]);
        if (j < 2 || j == 3) { fields[j].type = 'N'; fields[j].width = 24; fields[j].decimals = 10; }
        else if (!strcmp(names[j], "Label")) { fields[j].type = 'C'; fields[j].width = 1; }
        else { fields[j].type = 'L'; fields[j].width = 1; }
    }
    while (fgets(line, sizeof line, in)) {
        if (!*trim(line)) continue;
        pts = realloc(pts, (count + 1) * sizeof *pts);
        cells = realloc(cells, (size_t)(count + 1) * ncol * sizeof *cells);
        memset(&pts[count], 0, sizeof *pts);
        for (j = 0, p = line; j < ncol; j++) {
            /* the label is the rest of the line: it may hold commas */
            char *comma = fields[j].type == 'C' ? NULL : strchr(p, ',');
            if (comma) *comma = 0;
            p = trim(p);
            if (fields[j].type == 'N') {
                double v = atof(p);
                if (j < 2) xy[j] = v;
                cells[count * ncol + j] = dbf_number(v);
            } else {
                cells[count * ncol + j] = strdup(p);
                if (fields[j].type == 'C' && (int)strlen(p) > fields[j].width) fields[j].width = strlen(p) > 254 ? 254 : (int)strlen(p);
            }
            p = comma ? comma + 1 : p + strlen(p);
        }
        ring_add(&pts[count], xy[0], xy[1]);
        count++;
    }
    ok = shp_write(base, 1, pts, count) && dbf_write(base, fields, ncol, cells, count);
    for (k = 0; k < count; k++) {
        free(pts[k].xy);
        for (j = 0; j < ncol; j++) free(cells[k * ncol + j]);
    }
    free(pts);
    free(cells);
    return ok;
}

static void ring_close_clockwise(Ring *r)
{
    double area = 0, t;
    int i;
    if (r->n && (r->xy[0] != r->xy[2 * r->n - 2] || r->xy[1] != r->xy[2 * r->n - 1])) ring_add(r, r->xy[0], r->xy[1]);
    for (i = 0; i + 1 < r->n; i++) area += r->xy[2 * i] * r->xy[2 * i + 3] - r->xy[2 * i + 2] * r->xy[2 * i + 1];
    if (area > 0)
        for (i = 0; i < r->n / 2; i++) {
            t = r->xy[2 * i]; r->xy[2 * i] = r->xy[2 * (r->n - 1 - i)]; r->xy[2 * (r->n - 1 - i)] = t;
            t = r->xy[2 * i + 1]; r->xy[2 * i + 1] = r->xy[2 * (r->n - 1 - i) + 1]; r->xy[2 * (r->n - 1 - i) + 1] = t;
        }
}

static int convert_polygons(FILE *in, const char *base)
{
    char line[512], **cells = NULL;
    Field id = { "ID", 'N', 10, 0 };
    Ring *rings = NULL;
    int count = 0, kind, n, i, k, ok;
    double s[4], x1, y1, x2, y2, cx, cy, a, b, last[2];

    while (fgets(line, sizeof line, in)) {
        if (!*trim(line)) continue;
        kind = atoi(line);
        rings = realloc(rings, (count + 1) * sizeof *rings);
        cells = realloc(cells, (count + 1) * sizeof *cells);
        memset(&rings[count], 0, sizeof *rings);
        if (kind == 1) {
            if (!fgets(line, sizeof line, in)) break;
            n = atoi(line);
            for (i = 0; i < n && fgets(line, sizeof line, in); i++) {
                if (sscanf(line, "%lf ,%lf ,%lf ,%lf", &s[0], &s[1], &s[2], &s[3]) != 4) continue;
                if (rings[count].n == 0) { ring_add(&rings[count], s[0], s[1]); ring_add(&rings[count], s[2], s[3]); continue; }
                /* join the segment at its end nearest to where the ring stands */
                last[0] = rings[count].xy[2 * rings[count].n - 2];
                last[1] = rings[count].xy[2 * rings[count].n - 1];
                if (hypot(s[2] - last[0], s[3] - last[1]) < hypot(s[0] - last[0], s[1] - last[1])) {
                    double t0 = s[0], t1 = s[1];
                    s[0] = s[2]; s[1] = s[3]; s[2] = t0; s[3] = t1;
                }
                if (s[0] != last[0] || s[1] != last[1]) ring_add(&rings[count], s[0], s[1]);
                ring_add(&rings[count], s[2], s[3]);
            }
        } else if (kind == 2) {
            if (!fgets(line, sizeof line, in) || sscanf(line, "%lf ,%lf", &x1, &y1) != 2) break;
            if (!fgets(line, sizeof line, in) || sscanf(line, "%lf ,%lf", &x2, &y2) != 2) break;
            cx = (x1 + x2) / 2; cy = (y1 + y2) / 2; a = fabs(x2 - x1) / 2; b = fabs(y2 - y1) / 2;
            for (i = 0; i < 72; i++) ring_add(&rings[count], cx + a * cos(-i * M_PI / 36), cy + b * sin(-i * M_PI / 36));
        } else continue;
        if (rings[count].n < 3) { free(rings[count].xy); continue; }
        ring_close_clockwise(&rings[count]);
        cells[count] = malloc(16);
        snprintf(cells[count], 16, "%d", count + 1);
        count++;
    }
    ok = shp_write(base, 5, rings, count) && dbf_write(base, &id, 1, cells, count);
    for (k = 0; k < count; k++) { free(rings[k].xy); free(cells[k]); }
    free(rings);
    free(cells);
    return ok;
}

int Convert(int FileType, const char *TempOutFile, const char *outShapeFile)
{
    char path[1024];
    FILE *in;
    int ok;

    shp_path(path, TempOutFile, "");
    if (!(in = fopen(path, "r"))) return 0;
    ok = FileType == 0 ? convert_points(in, outShapeFile) : FileType == 3 ? convert_polygons(in, outShapeFile) : 0;
    fclose(in);
    return ok;
}
