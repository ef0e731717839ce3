/* Stand-in for the program's native library demdll.dll: Demimport(InputFile, OutputFile,
 * ShowProgress) (modImportData.ConvertDEMToSADAFormat) turns a USGS ASCII DEM into the program's
 * grid text file, which modDataManagerFunctions.ReadExternalModelFile reads: "Xbegin,NumberOfX,
 * XSize", "Ybegin,NumberOfY,YSize", the layer count (1), the layer's "top,bottom" (0,0), the
 * no-data value, then one value a line, rows from south to north, columns from west to east.
 * The DEM's type A record (its first 1024 bytes) gives the x, y and z resolution; each type B
 * record is one south-to-north profile: row and column number, elevation count, count of
 * columns, the x and y of its first elevation, the datum elevation, the profile's minimum and
 * maximum, then the elevations in z-resolution units (-32767 where there is none). Each elevation
 * is the centre of a cell of the output grid. ShowProgress is not used. Returns 1, or 0 on
 * failure. */
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define DEM_VOID -32767
#define DEM_NODATA -1.0e20

typedef struct { long count, cap; double *v; } Numbers;

/* The numbers after the type A record. Fields are written in fixed width, so a negative value may
 * touch the one before it; Fortran doubles use D for the exponent. */
static void dem_numbers(FILE *f, Numbers *n)
{
    char tok[64];
    int c, len = 0;
    for (;;) {
        c = fgetc(f);
        if (c == 'D' || c == 'd') c = 'E';
        if (c == EOF || c == ' ' || c == '\n' || c == '\r' || c == '\t' || (c == '-' && len && tok[len - 1] != 'E')) {
            if (len) {
                tok[len] = 0;
                if (n->count == n->cap) n->v = realloc(n->v, (n->cap = n->cap * 2 + 1024) * sizeof(double));
                n->v[n->count++] = atof(tok);
                len = 0;
            }
            if (c == EOF) return;
            if (c != '-') continue;
        }
        if (len < 63) tok[len++] = (char)c;
    }
}

/* A field of the type A record, bytes first..first+width-1 (1-based, as the standard counts them). */
static double dem_field(const char *a, int first, int width)
{
    char s[32];
    int i;
    memcpy(s, a + first - 1, width);
    s[width] = 0;
    for (i = 0; i < width; i++) if (s[i] == 'D' || s[i] == 'd') s[i] = 'E';
    return atof(s);
}

int Demimport(const char *TempOutFile, const char *outShapeFile, int ShowProgress)
{
    char path[1024], a[1025];
    double dx, dy, dz, xmin = 1e300, ymin = 1e300, xmax = -1e300, ymax = -1e300, *grid;
    long i, k, p, m, nx, ny, col, row, profiles;
    Numbers n = { 0, 0, NULL };
    FILE *f;
    (void)ShowProgress;

    for (i = 0; TempOutFile[i] && i < 1023; i++) path[i] = TempOutFile[i] == '\\' ? '/' : TempOutFile[i];
    path[i] = 0;
    if (!(f = fopen(path, "rb"))) return 0;
    memset(a, ' ', 1024);
    a[1024] = 0;
    if (fread(a, 1, 1024, f) < 864) { fclose(f); return 0; }
    dx = dem_field(a, 817, 12);
    dy = dem_field(a, 829, 12);
    dz = dem_field(a, 841, 12);
    profiles = (long)dem_field(a, 859, 6);
    if (dz == 0) dz = 1;
    dem_numbers(f, &n);
    fclose(f);
    if (dx <= 0 || dy <= 0 || profiles <= 0) { free(n.v); return 0; }

    /* first pass: the extent of the profiles' elevation points */
    for (p = 0, k = 0; p < profiles && k + 9 <= n.count; p++) {
        m = (long)n.v[k + 2];
        if (n.v[k + 4] < xmin) xmin = n.v[k + 4];
        if (n.v[k + 4] > xmax) xmax = n.v[k + 4];
        if (n.v[k + 5] < ymin) ymin = n.v[k + 5];
        if (n.v[k + 5] + (m - 1) * dy > ymax) ymax = n.v[k + 5] + (m - 1) * dy;
        k += 9 + m;
    }
    if (p == 0) { free(n.v); return 0; }
    nx = lround((xmax - xmin) / dx) + 1;
    ny = lround((ymax - ymin) / dy) + 1;
    grid = malloc(nx * ny * sizeof *grid);
    for (i = 0; i < nx * ny; i++) grid[i] = DEM_NODATA;

    /* second pass: each elevation into its cell */
    for (p = 0, k = 0; p < profiles && k + 9 <= n.count; p++) {
        m = (long)n.v[k + 2];
        col = lround((n.v[k + 4] - xmin) / dx);
        for (i = 0; i < m && k + 9 + i < n.count; i++) {
            row = lround((n.v[k + 5] + i * dy - ymin) / dy);
            if ((long)n.v[k + 9 + i] != DEM_VOID && col >= 0 && col < nx && row >= 0 && row < ny)
                grid[row * nx + col] = n.v[k + 9 + i] * dz + n.v[k + 6];
        }
        k += 9 + m;
    }
    free(n.v);

    for (i = 0; outShapeFile[i] && i < 1023; i++) path[i] = outShapeFile[i] == '\\' ? '/' : outShapeFile[i];
    path[i] = 0;
    if (!(f = fopen(path, "w"))) { free(grid); return 0; }
    fprintf(f, "%.15g,%ld,%.15g\n%.15g,%ld,%.15g\n1\n0,0\n%.15g\n", xmin - dx / 2, nx, dx, ymin - dy / 2, ny, dy, DEM_NODATA);
    for (i = 0; i < nx * ny; i++) fprintf(f, "%.15g\n", grid[i]);
    fclose(f);
    free(grid);
    return 1;
}
