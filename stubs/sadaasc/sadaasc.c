/* Stand-in for the program's native library sadaasc.dll: ConvertASCII(TempFile, ASCIIFile)
 * (modOutputFunctions.ExportTemporaryModelFileToASCIIRasterFile) turns the grid file that
 * ExportCurrentLayerEstimationsToASCIIConverterFormat writes ("Xbegin,NumberOfX,XSize",
 * "Ybegin,NumberOfY,YSize", the layer count, each layer's "top,bottom", the no-data value, then
 * one value a line, rows from south to north, columns from west to east) into an ESRI ASCII
 * raster: ncols, nrows, xllcorner, yllcorner, cellsize (dx and dy when the cells are not square),
 * NODATA_value, then the rows from north to south. Cells the file leaves out are no data.
 * Returns 1, or 0 on failure. */
#include <stdio.h>
#include <stdlib.h>

static void asc_path(char *dst, const char *src)
{
    int i;
    for (i = 0; src[i] && i < 1023; i++) dst[i] = src[i] == '\\' ? '/' : src[i];
    dst[i] = 0;
}

/* The next number of the file, commas and line ends both separating. */
static int asc_number(FILE *f, double *v)
{
    return fscanf(f, " %lf ,", v) == 1 || fscanf(f, " , %lf", v) == 1;
}

int ConvertASCII(const char *TempOutFile, const char *outASCIIFile)
{
    char path[1024];
    double xb, xs, yb, ys, nl, z, nodata = -1.0e20, *v;
    double nxd, nyd;
    long nx, ny, i, r, c;
    FILE *f, *o;

    asc_path(path, TempOutFile);
    if (!(f = fopen(path, "r"))) return 0;
    if (!asc_number(f, &xb) || !asc_number(f, &nxd) || !asc_number(f, &xs) || !asc_number(f, &yb)
        || !asc_number(f, &nyd) || !asc_number(f, &ys) || !asc_number(f, &nl)) { fclose(f); return 0; }
    for (i = 0; i < 2 * (long)nl; i++) asc_number(f, &z);
    nx = (long)nxd;
    ny = (long)nyd;
    v = malloc((nx * ny + 1) * sizeof *v);
    asc_number(f, &nodata);
    for (i = 0; i < nx * ny; i++) if (!asc_number(f, &v[i])) v[i] = nodata;
    fclose(f);

    asc_path(path, outASCIIFile);
    if (!(o = fopen(path, "w"))) { free(v); return 0; }
    fprintf(o, "ncols %ld\nnrows %ld\nxllcorner %.15g\nyllcorner %.15g\n", nx, ny, xb, yb);
    if (xs == ys) fprintf(o, "cellsize %.15g\n", xs);
    else fprintf(o, "dx %.15g\ndy %.15g\n", xs, ys);
    fprintf(o, "NODATA_value %.15g\n", nodata);
    for (r = ny - 1; r >= 0; r--)
        for (c = 0; c < nx; c++) fprintf(o, c + 1 < nx ? "%.15g " : "%.15g\n", v[r * nx + c]);
    fclose(o);
    free(v);
    return 1;
}
