/* Stand-in for the program's native library readgrid.dll: write_grid(IdwFile, GridName)
 * (modOutputFunctions.ConvertIDWtoESRI) turns the .idw grid file that ExportGridto2DIDW writes
 * ("Version" line; "Xsize,Ysize,Zsize"; "Xbegin,Ybegin,Zbegin"; "Xend,Yend,Zend"; "Xnum,Ynum,1";
 * the value count; the values, rows from south to north, columns from west to east) into an
 * Arc/Info binary float grid in the folder of GridName, as its public description lays it out:
 * GridName.adf (the caller names it hdr, so hdr.adf: magic, cell type float, cell size, tiles per
 * row and column, tile size 256 x 4), dblbnd.adf (the bounds), sta.adf (minimum, maximum, mean,
 * standard deviation), w001001x.adf (each tile's offset and size) and w001001.adf (each tile's
 * size word and its big-endian floats, rows from north to south). The program's missing value
 * -1E+20 becomes the grid's no-data value (-FLT_MAX). Returns 1, or 0 on failure. */
#include <float.h>
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define TILE_X 256
#define TILE_Y 4

static void be32(unsigned char *p, unsigned int v)
{
    p[0] = (unsigned char)(v >> 24); p[1] = (unsigned char)(v >> 16); p[2] = (unsigned char)(v >> 8); p[3] = (unsigned char)v;
}

static void be_double(unsigned char *p, double d)
{
    unsigned long long u;
    int i;
    memcpy(&u, &d, 8);
    for (i = 0; i < 8; i++) p[i] = (unsigned char)(u >> (56 - 8 * i));
}

static int put_file(const char *dir, const char *name, const unsigned char *data, size_t size)
{
    char path[1100];
    FILE *f;
    snprintf(path, sizeof path, "%s%s", dir, name);
    if (!(f = fopen(path, "wb"))) return 0;
    fwrite(data, 1, size, f);
    fclose(f);
    return 1;
}

/* The 100-byte header of w001001.adf and w001001x.adf: magic and the file size in shorts. */
static void tile_header(unsigned char *p, long bytes)
{
    memset(p, 0, 100);
    be32(p, 0x0000270A);
    be32(p + 4, 0xFFFFFC14);
    be32(p + 24, (unsigned int)(bytes / 2));
}

short write_grid(const char *inFile, const char *outFile)
{
    char in[1024], dir[1024], *slash;
    unsigned char hdr[308], small[32], *raster, *index;
    double s[3], b[3], e[3], n[3], v, sum = 0, sum2 = 0, lo = 0, hi = 0;
    long count, nx, ny, tx, ty, t, i, r, c, k, cells = 0, tilebytes = 2 + 4 * TILE_X * TILE_Y;
    float *grid;
    FILE *f;
    int ok;

    for (i = 0; inFile[i] && i < 1023; i++) in[i] = inFile[i] == '\\' ? '/' : inFile[i];
    in[i] = 0;
    for (i = 0; outFile[i] && i < 1000; i++) dir[i] = outFile[i] == '\\' ? '/' : outFile[i];
    dir[i] = 0;
    if (!(f = fopen(in, "r"))) return 0;
    if (!fgets((char *)hdr, sizeof hdr, f)
        || fscanf(f, " %lf ,%lf ,%lf", &s[0], &s[1], &s[2]) != 3 || fscanf(f, " %lf ,%lf ,%lf", &b[0], &b[1], &b[2]) != 3
        || fscanf(f, " %lf ,%lf ,%lf", &e[0], &e[1], &e[2]) != 3 || fscanf(f, " %lf ,%lf ,%lf", &n[0], &n[1], &n[2]) != 3
        || fscanf(f, " %ld", &count) != 1 || n[0] < 1 || n[1] < 1) { fclose(f); return 0; }
    nx = (long)n[0];
    ny = (long)n[1];
    grid = malloc(nx * ny * sizeof *grid);
    for (i = 0; i < nx * ny; i++) {
        if (i >= count || fscanf(f, " %lf", &v) != 1 || v <= -1.0e20) { grid[i] = -FLT_MAX; continue; }
        grid[i] = (float)v;
        if (cells == 0 || v < lo) lo = v;
        if (cells == 0 || v > hi) hi = v;
        sum += v; sum2 += v * v; cells++;
    }
    fclose(f);

    /* the grid's files: header named as the caller asks, the others beside it */
    strcat(dir, ".adf");
    memset(hdr, 0, sizeof hdr);
    memcpy(hdr, "GRID1.2", 8);
    be32(hdr + 16, 2);
    be32(hdr + 20, 1);
    tx = (nx + TILE_X - 1) / TILE_X;
    ty = (ny + TILE_Y - 1) / TILE_Y;
    be_double(hdr + 256, s[0]);
    be_double(hdr + 264, s[1]);
    be_double(hdr + 272, b[0] - tx * TILE_X * s[0] / 2);
    be_double(hdr + 280, b[1] + ny * s[1] - 3 * ty * TILE_Y * s[1] / 2);
    be32(hdr + 288, (unsigned int)tx);
    be32(hdr + 292, (unsigned int)ty);
    be32(hdr + 296, TILE_X);
    be32(hdr + 300, 1);
    be32(hdr + 304, TILE_Y);
    ok = put_file(dir, "", hdr, sizeof hdr);
    slash = strrchr(dir, '/');
    if (slash) slash[1] = 0; else dir[0] = 0;

    be_double(small, b[0]);
    be_double(small + 8, b[1]);
    be_double(small + 16, b[0] + nx * s[0]);
    be_double(small + 24, b[1] + ny * s[1]);
    ok = ok && put_file(dir, "dblbnd.adf", small, 32);
    v = cells ? sum / cells : 0;
    be_double(small, lo);
    be_double(small + 8, hi);
    be_double(small + 16, v);
    be_double(small + 24, cells ? sqrt(fabs(sum2 / cells - v * v)) : 0);
    ok = ok && put_file(dir, "sta.adf", small, 32);

    /* tiles row by row from the north-west corner, each TILE_X x TILE_Y cells */
    raster = malloc(100 + tx * ty * tilebytes);
    index = malloc(100 + tx * ty * 8);
    tile_header(raster, 100 + tx * ty * tilebytes);
    tile_header(index, 100 + tx * ty * 8);
    for (t = 0; t < tx * ty; t++) {
        unsigned char *p = raster + 100 + t * tilebytes;
        be32(index + 100 + 8 * t, (unsigned int)((100 + t * tilebytes) / 2));
        be32(index + 104 + 8 * t, (unsigned int)((tilebytes - 2) / 2));
        p[0] = (unsigned char)(((tilebytes - 2) / 2) >> 8);
        p[1] = (unsigned char)((tilebytes - 2) / 2);
        for (k = 0; k < TILE_X * TILE_Y; k++) {
            float cell = -FLT_MAX;
            unsigned int u;
            r = (t / tx) * TILE_Y + k / TILE_X;
            c = (t % tx) * TILE_X + k % TILE_X;
            if (r < ny && c < nx) cell = grid[(ny - 1 - r) * nx + c];
            memcpy(&u, &cell, 4);
            be32(p + 2 + 4 * k, u);
        }
    }
    ok = ok && put_file(dir, "w001001.adf", raster, 100 + tx * ty * tilebytes);
    ok = ok && put_file(dir, "w001001x.adf", index, 100 + tx * ty * 8);
    free(raster);
    free(index);
    free(grid);
    return (short)ok;
}
