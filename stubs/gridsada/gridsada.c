/* Stand-in for the program's native library gridsada.dll: GridConvert(FileType, InputFile,
 * OutputFile) (modImportData.ConvertESRIASCIIOrFloatGridsToSADAFormat) turns an ESRI ASCII grid
 * (FileType 0) or an ESRI float grid (FileType 1: the .hdr header and its .flt data, either one
 * named) into the program's grid text file, which modDataManagerFunctions.ReadExternalModelFile
 * reads: "Xbegin,NumberOfX,XSize", "Ybegin,NumberOfY,YSize", the layer count (1), the layer's
 * "top,bottom" (0,0), the no-data value, then one value a line, rows from south to north, columns
 * from west to east (the ESRI files run from north to south). Returns 1, or 0 on failure. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

typedef struct { int ncols, nrows, center, msb; double x, y, cell, nodata; } Header;

static void grid_path(char *dst, const char *src)
{
    int i;
    for (i = 0; src[i] && i < 1023; i++) dst[i] = src[i] == '\\' ? '/' : src[i];
    dst[i] = 0;
}

/* Reads "keyword value" lines while they start with a letter; returns 0 when a size is missing. */
static int grid_header(FILE *f, Header *h)
{
    char key[64], value[64];
    int c;
    memset(h, 0, sizeof *h);
    h->nodata = -9999;
    for (;;) {
        while ((c = fgetc(f)) != EOF && isspace(c)) ;
        if (c == EOF) break;
        ungetc(c, f);
        if (!isalpha(c) || fscanf(f, "%63s %63s", key, value) != 2) break;
        if (!strcasecmp(key, "ncols")) h->ncols = atoi(value);
        else if (!strcasecmp(key, "nrows")) h->nrows = atoi(value);
        else if (!strcasecmp(key, "xllcorner")) h->x = atof(value);
        else if (!strcasecmp(key, "yllcorner")) h->y = atof(value);
        else if (!strcasecmp(key, "xllcenter")) { h->x = atof(value); h->center = 1; }
        else if (!strcasecmp(key, "yllcenter")) { h->y = atof(value); h->center = 1; }
        else if (!strcasecmp(key, "cellsize")) h->cell = atof(value);
        else if (!strcasecmp(key, "nodata_value")) h->nodata = atof(value);
        else if (!strcasecmp(key, "byteorder")) h->msb = toupper((unsigned char)value[0]) == 'M';
    }
    if (h->center) { h->x -= h->cell / 2; h->y -= h->cell / 2; }
    return h->ncols > 0 && h->nrows > 0 && h->cell > 0;
}

static float grid_float(unsigned char b[4], int msb)
{
    unsigned char v[4];
    int i, little = 1;
    float f;
    if (*(char *)&little != msb) memcpy(v, b, 4);
    else for (i = 0; i < 4; i++) v[i] = b[3 - i];
    memcpy(&f, v, 4);
    return f;
}

int GridConvert(int FileType, const char *TempOutFile, const char *outShapeFile)
{
    char in[1024], data[1040], out[1024], *dot;
    Header h;
    double *v;
    unsigned char b[4];
    FILE *f, *d = NULL, *o;
    long i, r, c, n;
    int ok = 1;

    grid_path(in, TempOutFile);
    grid_path(out, outShapeFile);
    strcpy(data, in);
    dot = strrchr(data, '.');
    if (FileType == 1 && dot) {
        /* the header and the data file share their name: x.hdr and x.flt */
        strcpy(in + (dot - data), ".hdr");
        strcpy(dot, ".flt");
    }
    if (!(f = fopen(in, "r"))) return 0;
    if (!grid_header(f, &h)) { fclose(f); return 0; }
    if (FileType == 1) h.nodata = (float)h.nodata;
    n = (long)h.ncols * h.nrows;
    v = malloc(n * sizeof *v);
    if (FileType == 1) { fclose(f); f = d = fopen(data, "rb"); }
    for (i = 0; f && i < n; i++) {
        if (FileType == 1) {
            if (fread(b, 1, 4, d) != 4) { ok = 0; break; }
            v[i] = grid_float(b, h.msb);
        } else if (fscanf(f, "%lf", &v[i]) != 1) { ok = 0; break; }
    }
    if (f) fclose(f);
    if (!f || !ok || !(o = fopen(out, "w"))) { free(v); return 0; }
    fprintf(o, "%.15g,%d,%.15g\n%.15g,%d,%.15g\n1\n0,0\n", h.x, h.ncols, h.cell, h.y, h.nrows, h.cell);
    fprintf(o, FileType == 1 ? "%.9g\n" : "%.15g\n", h.nodata);
    for (r = h.nrows - 1; r >= 0; r--)
        for (c = 0; c < h.ncols; c++)
            fprintf(o, FileType == 1 ? "%.9g\n" : "%.15g\n", v[r * h.ncols + c]);
    fclose(o);
    free(v);
    return 1;
}
