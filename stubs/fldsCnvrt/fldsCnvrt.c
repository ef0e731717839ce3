/* Stand-in for the program's native library fldsCnvrt.dll: Idw2DInEvOut and Idw3DInEvOut(IdwFile,
 * OutName, OutPath) (modOutputFunctions.ConvertIDWtoEV2D / ConvertIDWtoEV3D) turn the .idw grid
 * file that ExportGridto2DIDW writes ("Version" line; "Xsize,Ysize,Zsize"; "Xbegin,Ybegin,Zbegin";
 * "Xend,Yend,Zend"; "Xnum,Ynum,1"; the value count; the values of one layer, rows from south to
 * north, columns from west to east; a closing 0) into an EarthVision ASCII grid OutPath/OutName:
 * a "#" header (type, fields, Grid_size, Grid_space, Null_value) and one grid node a line at the
 * block centres, "x y z column row" for the 2D grid (z the value), "x y z value column row level"
 * for the 3D grid (z the layer's middle, one level). The program's missing value -1E+20 becomes
 * the null value 1E+30. Returns 1, or 0 on failure. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define EV_NULL 1.0e30

static void ev_path(char *dst, const char *src)
{
    int i;
    for (i = 0; src[i] && i < 1023; i++) dst[i] = src[i] == '\\' ? '/' : src[i];
    dst[i] = 0;
}

static int ev_convert(const char *PathName, const char *outName, const char *outPath, int three)
{
    char path[2100], line[256];
    double s[3], b[3], e[3], n[3], v, x0, y0, z;
    long count, i, nx, ny;
    FILE *in, *out;

    ev_path(path, PathName);
    if (!(in = fopen(path, "r"))) return 0;
    if (!fgets(line, sizeof line, in)
        || fscanf(in, " %lf ,%lf ,%lf", &s[0], &s[1], &s[2]) != 3 || fscanf(in, " %lf ,%lf ,%lf", &b[0], &b[1], &b[2]) != 3
        || fscanf(in, " %lf ,%lf ,%lf", &e[0], &e[1], &e[2]) != 3 || fscanf(in, " %lf ,%lf ,%lf", &n[0], &n[1], &n[2]) != 3
        || fscanf(in, " %ld", &count) != 1) { fclose(in); return 0; }
    nx = (long)n[0];
    ny = (long)n[1];
    snprintf(path, sizeof path, "%s/%s", outPath, outName);
    ev_path(path, path);
    if (!(out = fopen(path, "w"))) { fclose(in); return 0; }
    x0 = b[0] + s[0] / 2;
    y0 = b[1] + s[1] / 2;
    z = (b[2] + e[2]) / 2;
    fprintf(out, "# Type: %s\n# Version: 6\n# Description: exported grid\n# Format: free\n", three ? "3d grid" : "scattered data");
    if (three) fprintf(out, "# Field: 1 x\n# Field: 2 y\n# Field: 3 z\n# Field: 4 value\n# Field: 5 column integer\n# Field: 6 row integer\n# Field: 7 level integer\n");
    else fprintf(out, "# Field: 1 x\n# Field: 2 y\n# Field: 3 z\n# Field: 4 column integer\n# Field: 5 row integer\n");
    fprintf(out, "# Projection: Local Rectangular\n# Units: unknown\n# End:\n# Information from grid:\n");
    if (three) fprintf(out, "# Grid_size: %ld x %ld x 1\n# Grid_space: %.15g,%.15g,%.15g,%.15g,%.15g,%.15g\n",
                       nx, ny, x0, x0 + (nx - 1) * s[0], y0, y0 + (ny - 1) * s[1], z, z);
    else fprintf(out, "# Grid_size: %ld x %ld\n# Grid_space: %.15g,%.15g,%.15g,%.15g\n", nx, ny, x0, x0 + (nx - 1) * s[0], y0, y0 + (ny - 1) * s[1]);
    fprintf(out, "# Null_value: %.15g\n# Z_field: %s\n", EV_NULL, three ? "value" : "z");
    for (i = 0; i < count && i < nx * ny && fscanf(in, " %lf", &v) == 1; i++) {
        if (v <= -1.0e20) v = EV_NULL;
        if (three) fprintf(out, "%.15g %.15g %.15g %.15g %ld %ld 1\n", x0 + (i % nx) * s[0], y0 + (i / nx) * s[1], z, v, i % nx + 1, i / nx + 1);
        else fprintf(out, "%.15g %.15g %.15g %ld %ld\n", x0 + (i % nx) * s[0], y0 + (i / nx) * s[1], v, i % nx + 1, i / nx + 1);
    }
    fclose(in);
    fclose(out);
    return 1;
}

short Idw2DInEvOut(const char *PathName, const char *outName, const char *outPath)
{
    return (short)ev_convert(PathName, outName, outPath, 0);
}

short Idw3DInEvOut(const char *PathName, const char *outName, const char *outPath)
{
    return (short)ev_convert(PathName, outName, outPath, 1);
}
