/* Stand-in for the program's native DLL sadann2d: natural neighbour (Sibson) interpolation.
   The data file is the one the program writes (temp.dat: easting, northing, depth, value on each
   line); the result file (natn.out) is the one it reads: header lines, then "x,y,z" records, rows
   from the south, X fastest, at the cell centres of the grid given. A Sibson weight is the area a
   datum's Voronoi cell loses to the cell of the estimation point. Cells are cut to the boundary box
   widened by the epsilons (and by the data's own extent), so an estimate exists anywhere in that
   box; a point outside it gets -9999. At a datum the estimate is the datum. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <math.h>

typedef struct { double x, y; } pt;
typedef struct { int n; pt *v; double x0, x1, y0, y1; } poly;

static int nd;
static double *px, *py, *pv;
static double bx0, bx1, by0, by1;                   /* the clipping box */
static int gnx, gny, *bstart, *bidx;                /* buckets of the data */
static double gx0, gy0, gw, gh;
static poly *cells;                                 /* each datum's Voronoi cell in the box */
static pt *buf1, *buf2;
static int bufcap, *near, nnear;

static void path(char *d, const char *s) { strcpy(d, s); for (char *c = d; *c; c++) if (*c == '\\') *c = '/'; }

static void freeall(void)
{
    if (cells) for (int i = 0; i < nd; i++) free(cells[i].v);
    free(cells); free(px); free(py); free(pv); free(bstart); free(bidx); free(buf1); free(buf2); free(near);
    cells = NULL; px = py = pv = NULL; bstart = bidx = near = NULL; buf1 = buf2 = NULL; bufcap = nd = 0;
}

static int cmpxy(const void *a, const void *b)
{
    const double *p = a, *q = b;
    return p[0] < q[0] ? -1 : p[0] > q[0] ? 1 : p[1] < q[1] ? -1 : p[1] > q[1] ? 1 : 0;
}

/* Reads x, y and the last number of each line; points at one place are merged (mean value). */
static int readdata(const char *file)
{
    char name[4096], line[1024];
    path(name, file);
    FILE *f = fopen(name, "r");
    if (!f) return -1;
    int cap = 256, n = 0;
    double *t = malloc(3 * cap * sizeof(double));
    while (fgets(line, sizeof line, f)) {
        double v[8]; int k = 0; char *s = line, *e;
        for (;;) {
            while (*s == ' ' || *s == '\t' || *s == ',') s++;
            double d = strtod(s, &e);
            if (e == s || k == 8) break;
            v[k++] = d; s = e;
        }
        if (k < 3) continue;
        if (n == cap) { cap *= 2; t = realloc(t, 3 * cap * sizeof(double)); }
        t[3 * n] = v[0]; t[3 * n + 1] = v[1]; t[3 * n + 2] = v[k - 1]; n++;
    }
    fclose(f);
    qsort(t, n, 3 * sizeof(double), cmpxy);
    px = malloc((n + 1) * sizeof(double)); py = malloc((n + 1) * sizeof(double)); pv = malloc((n + 1) * sizeof(double));
    nd = 0;
    for (int i = 0; i < n;) {
        int j = i; double s = 0;
        while (j < n && t[3 * j] == t[3 * i] && t[3 * j + 1] == t[3 * i + 1]) s += t[3 * j++ + 2];
        px[nd] = t[3 * i]; py[nd] = t[3 * i + 1]; pv[nd++] = s / (j - i);
        i = j;
    }
    free(t);
    return nd > 0 ? 0 : -2;
}

/* Keeps the part of polygon in (n vertices) where (p - m) . a <= 0; returns the new count. */
static int clip(const pt *in, int n, pt *out, double mx, double my, double ax, double ay)
{
    int k = 0;
    for (int i = 0; i < n; i++) {
        pt p = in[i], q = in[(i + 1) % n];
        double fp = (p.x - mx) * ax + (p.y - my) * ay, fq = (q.x - mx) * ax + (q.y - my) * ay;
        if (fp <= 0) out[k++] = p;
        if ((fp < 0 && fq > 0) || (fp > 0 && fq < 0)) {
            double t = fp / (fp - fq);
            out[k++] = (pt){ p.x + t * (q.x - p.x), p.y + t * (q.y - p.y) };
        }
    }
    return k;
}

static double area(const pt *v, int n)
{
    double a = 0;
    for (int i = 0; i < n; i++) a += v[i].x * v[(i + 1) % n].y - v[(i + 1) % n].x * v[i].y;
    return 0.5 * a;
}

static void grow(int n)
{
    if (n + 2 <= bufcap) return;
    bufcap = 2 * (n + 2);
    buf1 = realloc(buf1, bufcap * sizeof(pt)); buf2 = realloc(buf2, bufcap * sizeof(pt));
}

static void buckets(void)
{
    double x0 = px[0], x1 = px[0], y0 = py[0], y1 = py[0];
    for (int i = 1; i < nd; i++) { x0 = fmin(x0, px[i]); x1 = fmax(x1, px[i]); y0 = fmin(y0, py[i]); y1 = fmax(y1, py[i]); }
    double w = x1 - x0, h = y1 - y0, s = sqrt((w * h > 0 ? w * h : fmax(w, h) * fmax(w, h)) / nd);
    if (!(s > 0)) s = 1;
    gnx = (int)(w / s) + 1; gny = (int)(h / s) + 1;
    gx0 = x0; gy0 = y0; gw = w > 0 ? w / gnx : s; gh = h > 0 ? h / gny : s;
    if (gnx > 2048) { gnx = 2048; gw = w / gnx; }
    if (gny > 2048) { gny = 2048; gh = h / gny; }
    bstart = calloc(gnx * gny + 1, sizeof(int)); bidx = malloc(nd * sizeof(int));
    int *b = malloc(nd * sizeof(int));
    for (int i = 0; i < nd; i++) {
        int ix = (int)((px[i] - gx0) / gw), iy = (int)((py[i] - gy0) / gh);
        ix = ix < 0 ? 0 : ix >= gnx ? gnx - 1 : ix; iy = iy < 0 ? 0 : iy >= gny ? gny - 1 : iy;
        b[i] = iy * gnx + ix; bstart[b[i] + 1]++;
    }
    for (int k = 0; k < gnx * gny; k++) bstart[k + 1] += bstart[k];
    int *fill = malloc(gnx * gny * sizeof(int));
    memcpy(fill, bstart, gnx * gny * sizeof(int));
    for (int i = 0; i < nd; i++) bidx[fill[b[i]]++] = i;
    free(fill); free(b);
}

/* The Voronoi cell of (cx, cy) among the data (skipping datum self) within the box, by cutting
   the box with the bisector of each datum, ring of buckets by ring, until no farther datum can
   cut it. The data looked at are left in near[0..nnear). Returns the vertex count (in buf1). */
static int cell(double cx, double cy, int self)
{
    int n = 4;
    grow(4 + nd);
    buf1[0] = (pt){ bx0, by0 }; buf1[1] = (pt){ bx1, by0 }; buf1[2] = (pt){ bx1, by1 }; buf1[3] = (pt){ bx0, by1 };
    int ci = (int)floor((cx - gx0) / gw), cj = (int)floor((cy - gy0) / gh);
    ci = ci < 0 ? 0 : ci >= gnx ? gnx - 1 : ci; cj = cj < 0 ? 0 : cj >= gny ? gny - 1 : cj;
    nnear = 0;
    for (int r = 0; n > 0; r++) {
        if (ci - r < 0 && cj - r < 0 && ci + r >= gnx && cj + r >= gny) break;
        for (int j = cj - r; j <= cj + r; j++) {
            if (j < 0 || j >= gny) continue;
            for (int i = ci - r; i <= ci + r; i += (j == cj - r || j == cj + r) ? 1 : 2 * r) {
                if (i >= 0 && i < gnx)
                    for (int k = bstart[j * gnx + i]; k < bstart[j * gnx + i + 1]; k++) {
                        int d = bidx[k];
                        if (d == self) continue;
                        near[nnear++] = d;
                        n = clip(buf1, n, buf2, 0.5 * (cx + px[d]), 0.5 * (cy + py[d]), px[d] - cx, py[d] - cy);
                        pt *t = buf1; buf1 = buf2; buf2 = t;
                    }
                if (r == 0) break;
            }
        }
        double rr = 0;
        for (int k = 0; k < n; k++) rr = fmax(rr, hypot(buf1[k].x - cx, buf1[k].y - cy));
        double reach = fmin(fmin(cx - (gx0 + (ci - r) * gw), gx0 + (ci + r + 1) * gw - cx),
                            fmin(cy - (gy0 + (cj - r) * gh), gy0 + (cj + r + 1) * gh - cy));
        if (reach > 2 * rr) break;
    }
    return n;
}

static int setup(const char *dataFile, double xmin, double xmax, double xeps, double ymin, double ymax, double yeps)
{
    freeall();
    int rc = readdata(dataFile);
    if (rc) return rc;
    bx0 = xmin - xeps; bx1 = xmax + xeps; by0 = ymin - yeps; by1 = ymax + yeps;
    for (int i = 0; i < nd; i++) {
        bx0 = fmin(bx0, px[i] - xeps); bx1 = fmax(bx1, px[i] + xeps);
        by0 = fmin(by0, py[i] - yeps); by1 = fmax(by1, py[i] + yeps);
    }
    if (bx1 - bx0 <= 0) { bx0 -= 1; bx1 += 1; }
    if (by1 - by0 <= 0) { by0 -= 1; by1 += 1; }
    buckets();
    near = malloc(nd * sizeof(int));
    cells = calloc(nd, sizeof(poly));
    for (int i = 0; i < nd; i++) {
        int n = cell(px[i], py[i], i);
        poly *c = &cells[i];
        c->n = n; c->v = malloc((n + 1) * sizeof(pt)); memcpy(c->v, buf1, n * sizeof(pt));
        c->x0 = c->y0 = INFINITY; c->x1 = c->y1 = -INFINITY;
        for (int k = 0; k < n; k++) { c->x0 = fmin(c->x0, buf1[k].x); c->x1 = fmax(c->x1, buf1[k].x); c->y0 = fmin(c->y0, buf1[k].y); c->y1 = fmax(c->y1, buf1[k].y); }
    }
    return 0;
}

/* Sibson estimate at (x, y), or -9999 outside the box. */
static double estimate(double x, double y)
{
    if (x < bx0 || x > bx1 || y < by0 || y > by1) return -9999;
    double tiny = 1e-12 * (bx1 - bx0 + by1 - by0);
    int n = cell(x, y, -1);
    for (int k = 0; k < nnear; k++)
        if (fabs(px[near[k]] - x) <= tiny && fabs(py[near[k]] - y) <= tiny) return pv[near[k]];
    if (n < 3) return -9999;
    pt *q = malloc(n * sizeof(pt)), *a = malloc((n + nd + 8) * sizeof(pt)), *b = malloc((n + nd + 8) * sizeof(pt));
    memcpy(q, buf1, n * sizeof(pt));
    double x0 = INFINITY, x1 = -INFINITY, y0 = INFINITY, y1 = -INFINITY, sw = 0, sz = 0;
    for (int k = 0; k < n; k++) { x0 = fmin(x0, q[k].x); x1 = fmax(x1, q[k].x); y0 = fmin(y0, q[k].y); y1 = fmax(y1, q[k].y); }
    for (int k = 0; k < nnear; k++) {
        poly *c = &cells[near[k]];
        if (c->n < 3 || c->x0 > x1 || c->x1 < x0 || c->y0 > y1 || c->y1 < y0) continue;
        int m = n;
        memcpy(a, q, n * sizeof(pt));
        for (int e = 0; e < c->n && m > 0; e++) {            /* the cell is counter-clockwise */
            pt s = c->v[e], t = c->v[(e + 1) % c->n];
            m = clip(a, m, b, s.x, s.y, t.y - s.y, s.x - t.x);
            pt *u = a; a = b; b = u;
        }
        double w = m > 2 ? area(a, m) : 0;
        if (w > 0) { sw += w; sz += w * pv[near[k]]; }
    }
    free(q); free(a); free(b);
    return sw > 0 ? sz / sw : -9999;
}

int nngridSADAGridWithBoundary(const char *dataFile, const char *gridFile, double boundaryXMin, double boundaryXMax, double boundaryXepsilon,
                               double boundaryYMin, double boundaryYMax, double boundaryYepsilon, double gridXstart, double gridXcellsize,
                               int gridXNumberCells, double gridYstart, double gridYcellsize, int gridYNumberCells, int writeOutOnlyZToOutputFile)
{
    char name[4096];
    int rc = setup(dataFile, boundaryXMin, boundaryXMax, boundaryXepsilon, boundaryYMin, boundaryYMax, boundaryYepsilon);
    if (rc) { freeall(); return rc; }
    path(name, gridFile);
    FILE *f = fopen(name, "w");
    if (!f) { freeall(); return -3; }
    fprintf(f, "ncols %d\nnrows %d\nxllcorner %.10g\nyllcorner %.10g\ncellsize %.10g %.10g\nNODATA_value -9999\n",
            gridXNumberCells, gridYNumberCells, gridXstart, gridYstart, gridXcellsize, gridYcellsize);
    for (int j = 0; j < gridYNumberCells; j++)
        for (int i = 0; i < gridXNumberCells; i++) {
            double x = gridXstart + (i + 0.5) * gridXcellsize, y = gridYstart + (j + 0.5) * gridYcellsize, z = estimate(x, y);
            if (writeOutOnlyZToOutputFile) fprintf(f, "%.10g\n", z);
            else fprintf(f, "%.10g,%.10g,%.10g\n", x, y, z);
        }
    fclose(f);
    freeall();
    return 0;
}

int calcNNAtPoint(const char *dataFile, const char *gridFile, double boundaryXMin, double boundaryXMax, double boundaryXepsilon,
                  double boundaryYMin, double boundaryYMax, double boundaryYepsilon, double xToObtainValueAt, double yToObtainValueAt)
{
    char name[4096];
    int rc = setup(dataFile, boundaryXMin, boundaryXMax, boundaryXepsilon, boundaryYMin, boundaryYMax, boundaryYepsilon);
    if (rc) { freeall(); return rc; }
    path(name, gridFile);
    FILE *f = fopen(name, "w");
    if (!f) { freeall(); return -3; }
    fprintf(f, "natural neighbour estimate at one point\ndata %d\nx,y,z\n", nd);
    fprintf(f, "%.10g,%.10g,%.10g\n", xToObtainValueAt, yToObtainValueAt, estimate(xToObtainValueAt, yToObtainValueAt));
    fclose(f);
    freeall();
    return 0;
}
