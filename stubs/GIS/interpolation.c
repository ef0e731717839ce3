/* Stand-in for the program's native library GIS.dll: its interpolation entry points DoInvDist
 * (inverse distance weighting), DoKrig (ordinary kriging with estimation variance), DoIK
 * (indicator kriging of the cutoffs' cumulative probabilities) and DoPostIK (E-type estimate,
 * probability of exceeding a value, or the value at a cumulative probability). They take no
 * arguments: they read the parameter files id.par, kt3d.par, ik3d.par and postik.par and the data
 * file they name (x y z value rows; a row with too few fields, such as the leading column count,
 * is skipped) from the current directory, and write id.out, kt3d.out, ik3d.out and postik.out
 * there, in the layouts the program's writers and readers fix (modGeneralModeling.LISARankAndSuperBlockValues
 * /.KrigingValuesAndRemedialAreas/.PostIKResultsAndDecisionCriteria/.ArraySortsAndParameterFileWriters
 * /.KrigingParameterFileWriters).
 * Unestimated nodes are -999. Ordinary cokriging (DoCoKrig) is in cokriging.h, included at the end. */
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define UNEST -999.0
#define MAXST 4

typedef struct { double x, y, z, v; } Datum;
typedef struct { int nst; double c0, cc[MAXST], aa[MAXST], r[MAXST][3][3]; int it[MAXST]; } Vario;
typedef struct { int ndmin, ndmax, noct; double rad, r[3][3]; } Search;
typedef struct { int nx, ny, nz; double xmn, ymn, zmn, xs, ys, zs; } Grid;

static char line[4096];

static int rd(FILE *f) { /* next line into line[]; 0 at the end */
    if (!fgets(line, sizeof line, f)) { line[0] = 0; return 0; }
    return 1;
}

static int nums(double *v, int max) { /* numbers of line[], blank or comma separated */
    int n = 0; char *p = line, *e;
    while (n < max) {
        while (*p == ' ' || *p == '\t' || *p == ',') p++;
        double d = strtod(p, &e);
        if (e == p) break;
        v[n++] = d; p = e;
    }
    return n;
}

static double num(FILE *f) { double v = 0; rd(f); nums(&v, 1); return v; }

static void fname(FILE *f, char *out) { /* a file name line: quotes, blanks and '\' mended */
    char *p = line, *q = out;
    rd(f);
    while (*p == ' ' || *p == '\t' || *p == '\'' || *p == '"') p++;
    for (; *p && *p != '\'' && *p != '"' && *p != '\r' && *p != '\n'; p++) *q++ = *p == '\\' ? '/' : *p;
    while (q > out && (q[-1] == ' ' || q[-1] == '\t')) q--;
    *q = 0;
}

/* Rows of r turn an offset (east, north, down) into coordinates along the major axis (azimuth
 * az clockwise from north, dip), the horizontal minor axis and the third axis (both turned by
 * rot about the major axis), divided by the anisotropy ratios a1, a2. A ratio <= 0 (no range
 * or radius given on that axis) leaves that axis out. */
static void setrot(double az, double dip, double rot, double a1, double a2, double r[3][3]) {
    double d = 3.14159265358979323846 / 180, sa = sin(az * d), ca = cos(az * d), sb = sin(dip * d), cb = cos(dip * d);
    double st = sin(rot * d), ct = cos(rot * d), u[3] = {sa * cb, ca * cb, sb}, v0[3] = {ca, -sa, 0};
    double w0[3] = {u[1] * v0[2] - u[2] * v0[1], u[2] * v0[0] - u[0] * v0[2], u[0] * v0[1] - u[1] * v0[0]};
    double f1 = a1 > 0 ? 1 / a1 : 0, f2 = a2 > 0 ? 1 / a2 : 0;
    for (int i = 0; i < 3; i++) {
        r[0][i] = u[i];
        r[1][i] = (v0[i] * ct + w0[i] * st) * f1;
        r[2][i] = (-v0[i] * st + w0[i] * ct) * f2;
    }
}

static double sqd(double r[3][3], double dx, double dy, double dz) {
    double s = 0;
    for (int i = 0; i < 3; i++) { double t = r[i][0] * dx + r[i][1] * dy + r[i][2] * dz; s += t * t; }
    return s;
}

static double sill(const Vario *m) { double s = m->c0; for (int k = 0; k < m->nst; k++) s += m->cc[k]; return s; }

/* Covariance = sill - semivariogram; structures 1 spherical, 2 exponential, 3 Gaussian, with
 * the program's own model forms (modGraphicFunctionsLibrary.ConstructHistogramAndCorrelationModelValues). */
static double cova(const Vario *m, const Datum *a, double x, double y, double z) {
    double dx = x - a->x, dy = y - a->y, dz = z - a->z, c = 0;
    if (dx * dx + dy * dy + dz * dz < 1e-20) return sill(m);
    for (int k = 0; k < m->nst; k++) {
        double h = m->aa[k] > 0 ? sqrt(sqd((double (*)[3])m->r[k], dx, dy, dz)) / m->aa[k] : 1e30, g;
        if (m->it[k] == 1) g = h < 1 ? 1.5 * h - 0.5 * h * h * h : 1;
        else if (m->it[k] == 2) g = 1 - exp(-h);
        else g = 1 - exp(-h * h);
        c += m->cc[k] * (1 - g);
    }
    return c;
}

static void readvario(FILE *f, Vario *m, int nst, double c0) {
    double v[5];
    m->nst = 0; m->c0 = c0;
    for (int k = 0; k < nst; k++) {        /* a structure other than 1..3 is left out, as in the plot */
        int j = m->nst;
        rd(f); memset(v, 0, sizeof v); nums(v, 3);
        if (j < MAXST && v[0] >= 1 && v[0] <= 3) { m->it[j] = (int)v[0]; m->aa[j] = v[1]; m->cc[j] = v[2]; m->nst++; }
        rd(f); memset(v, 0, sizeof v); nums(v, 5);
        if (j < m->nst) setrot(v[0], v[1], v[2], v[3], v[4], m->r[j]);
    }
}

static void readgrid(FILE *f, Grid *g) {
    double v[3] = {0, 0, 0};
    rd(f); nums(v, 3); g->nx = (int)v[0]; g->xmn = v[1]; g->xs = v[2];
    rd(f); nums(v, 3); g->ny = (int)v[0]; g->ymn = v[1]; g->ys = v[2];
    rd(f); nums(v, 3); g->nz = (int)v[0]; g->zmn = v[1]; g->zs = v[2];
    if (g->nx < 0) g->nx = 0;
    if (g->ny < 0) g->ny = 0;
    if (g->nz < 1) g->nz = 1;
}

static void readsearch(FILE *f, Search *s, int octfirst) { /* min/max data, [octant], radius, angles */
    double v[5] = {0, 0, 0, 0, 0};
    rd(f); nums(v, 2); s->ndmin = (int)v[0]; s->ndmax = (int)v[1];
    if (octfirst) s->noct = (int)num(f);
    s->rad = num(f);
    rd(f); memset(v, 0, sizeof v); nums(v, 5);
    setrot(v[0], v[1], v[2], v[3], v[4], s->r);
}

/* Data rows of the file: columns ic (1-based x, y, z, value); values outside (tmin, tmax) left out. */
static Datum *readdata(const char *name, const int ic[4], double tmin, double tmax, int *n) {
    FILE *f = fopen(name, "r");
    Datum *d = NULL; int cap = 0, need = 0; double v[64];
    *n = 0;
    if (!f) return NULL;
    for (int i = 0; i < 4; i++) if (ic[i] > need) need = ic[i];
    while (rd(f)) {
        if (need < 1 || need > 64 || nums(v, 64) < need) continue;
        Datum a = {ic[0] > 0 ? v[ic[0] - 1] : 0, ic[1] > 0 ? v[ic[1] - 1] : 0, ic[2] > 0 ? v[ic[2] - 1] : 0, v[ic[3] - 1]};
        if (!(a.v > tmin && a.v < tmax)) continue;
        if (*n == cap) { cap = cap ? 2 * cap : 256; d = realloc(d, cap * sizeof *d); }
        d[(*n)++] = a;
    }
    fclose(f);
    return d;
}

static const double *sortkey;
static int bykey(const void *a, const void *b) {
    double x = sortkey[*(const int *)a], y = sortkey[*(const int *)b];
    return x < y ? -1 : x > y;
}

/* The data nearest the node inside the search ellipsoid, nearest first: at most ndmax (all
 * when ndmax <= 0), at most noct per octant when noct > 0, one datum per location. Returns
 * the count, or 0 when fewer than ndmin are found. */
static int neighbours(const Datum *d, int n, const Search *s, double x, double y, double z, int *sel, int *idx, double *d2) {
    int m = 0, k = 0, oct[8] = {0};
    for (int i = 0; i < n; i++) {
        d2[i] = sqd((double (*)[3])s->r, d[i].x - x, d[i].y - y, d[i].z - z);
        if (d2[i] <= s->rad * s->rad) idx[m++] = i;
    }
    sortkey = d2; qsort(idx, m, sizeof *idx, bykey);
    for (int j = 0; j < m && (s->ndmax <= 0 || k < s->ndmax); j++) {
        const Datum *a = &d[idx[j]]; int dup = 0;
        for (int q = 0; q < k && !dup; q++) dup = d[sel[q]].x == a->x && d[sel[q]].y == a->y && d[sel[q]].z == a->z;
        if (dup) continue;
        if (s->noct > 0) {
            int o = (a->x > x) + 2 * (a->y > y) + 4 * (a->z > z);
            if (oct[o] >= s->noct) continue;
            oct[o]++;
        }
        sel[k++] = idx[j];
    }
    return k < s->ndmin || k == 0 ? 0 : k;
}

/* Solves a x = b (n by n, row major) by Gaussian elimination with partial pivoting; b gets x. */
static int solve(double *a, double *b, int n) {
    for (int c = 0; c < n; c++) {
        int p = c;
        for (int r = c + 1; r < n; r++) if (fabs(a[r * n + c]) > fabs(a[p * n + c])) p = r;
        if (fabs(a[p * n + c]) < 1e-12) return 0;
        if (p != c) {
            for (int j = 0; j < n; j++) { double t = a[c * n + j]; a[c * n + j] = a[p * n + j]; a[p * n + j] = t; }
            double t = b[c]; b[c] = b[p]; b[p] = t;
        }
        for (int r = c + 1; r < n; r++) {
            double f = a[r * n + c] / a[c * n + c];
            for (int j = c; j < n; j++) a[r * n + j] -= f * a[c * n + j];
            b[r] -= f * b[c];
        }
    }
    for (int c = n - 1; c >= 0; c--) {
        for (int j = c + 1; j < n; j++) b[c] -= a[c * n + j] * b[j];
        b[c] /= a[c * n + c];
    }
    return 1;
}

/* Kriging weights of the k selected data for the node: ordinary (weights sum to one; the
 * Lagrange multiplier goes to w[k]) or simple. Returns 0 when the system is singular. */
static int krige(const Vario *m, const Datum *d, const int *sel, int k, double x, double y, double z, int ordinary, double *a, double *w) {
    int n = ordinary ? k + 1 : k;
    for (int i = 0; i < k; i++) {
        for (int j = 0; j < k; j++) a[i * n + j] = cova(m, &d[sel[i]], d[sel[j]].x, d[sel[j]].y, d[sel[j]].z);
        if (ordinary) a[i * n + k] = a[k * n + i] = 1;
        w[i] = cova(m, &d[sel[i]], x, y, z);
    }
    if (ordinary) { a[k * n + k] = 0; w[k] = 1; }
    return solve(a, w, n);
}

static void node(const Grid *g, int i, double *x, double *y, double *z) {
    *x = g->xmn + (i % g->nx) * g->xs;
    *y = g->ymn + (i / g->nx % g->ny) * g->ys;
    *z = g->zmn + (i / (g->nx * g->ny)) * g->zs;
}

/* Scratch for the searches and kriging systems of n data. */
static void *scratch(int n, int **sel, int **idx, double **d2, double **a, double **w) {
    size_t k = n + 2;
    char *p = malloc(2 * k * sizeof(int) + (k + k * k + k) * sizeof(double) + 16);
    *d2 = (double *)p; *a = *d2 + k; *w = *a + k * k;
    *sel = (int *)(*w + k); *idx = *sel + k;
    return p;
}

void DoInvDist(void) {
    FILE *f = fopen("id.par", "r"), *o;
    char data[1024], out[1024]; int ic[4] = {1, 2, 3, 4}, n; double v[4]; Grid g; Search s;
    if (!f) return;
    fname(f, data);
    rd(f); if (nums(v, 4) == 4) for (int i = 0; i < 4; i++) ic[i] = (int)v[i];
    fname(f, out); rd(f);
    readgrid(f, &g);
    readsearch(f, &s, 1);
    double pw = num(f);
    fclose(f);
    Datum *d = readdata(data, ic, -1e21, 1e21, &n);
    int *sel, *idx; double *d2, *a, *w; void *mem = scratch(n, &sel, &idx, &d2, &a, &w);
    if (!(o = fopen(out, "w"))) { free(mem); free(d); return; }
    for (int i = 0; i < g.nx * g.ny * g.nz; i++) {
        double x, y, z, est = UNEST; node(&g, i, &x, &y, &z);
        int k = neighbours(d, n, &s, x, y, z, sel, idx, d2);
        if (k > 0 && d2[sel[0]] < 1e-20) est = d[sel[0]].v;   /* at a datum: the datum */
        else if (k > 0) {
            double sw = 0, sv = 0;
            for (int j = 0; j < k; j++) { double wt = 1 / pow(sqrt(d2[sel[j]]), pw); sw += wt; sv += wt * d[sel[j]].v; }
            est = sv / sw;
        }
        fprintf(o, "%.10g,%.10g,%.10g,%.15g\n", x, y, z, est);
    }
    fclose(o); free(mem); free(d);
}

void DoKrig(void) {
    FILE *f = fopen("kt3d.par", "r"), *o;
    char data[1024], out[1024]; int ic[4] = {1, 2, 3, 4}, n; double v[9] = {0}, tmin, tmax; Grid g; Search s; Vario m;
    if (!f) return;
    fname(f, data);
    rd(f); if (nums(v, 4) == 4) for (int i = 0; i < 4; i++) ic[i] = (int)v[i];
    rd(f); v[0] = -1e21; v[1] = 1e21; nums(v, 2); tmin = v[0]; tmax = v[1];
    fname(f, out); rd(f); rd(f);
    readgrid(f, &g);
    rd(f);                                      /* block discretization: point kriging */
    readsearch(f, &s, 1);
    rd(f); v[0] = 0; nums(v, 2);                /* kriging type: 0 ordinary, else simple with this mean */
    int ordinary = v[0] == 0; double mean = v[1];
    for (int i = 0; i < 6; i++) rd(f);          /* drift terms and external drift: none */
    rd(f); v[0] = v[1] = 0; nums(v, 2);
    readvario(f, &m, (int)v[0], v[1]);
    fclose(f);
    Datum *d = readdata(data, ic, tmin, tmax, &n);
    int *sel, *idx; double *d2, *a, *w; void *mem = scratch(n, &sel, &idx, &d2, &a, &w);
    if (!(o = fopen(out, "w"))) { free(mem); free(d); return; }
    for (int i = 0; i < g.nx * g.ny * g.nz; i++) {      /* no model (no positive sill): none estimated */
        double x, y, z, est = UNEST, var = UNEST; node(&g, i, &x, &y, &z);
        int k = sill(&m) > 0 ? neighbours(d, n, &s, x, y, z, sel, idx, d2) : 0;
        if (k > 0) {
            double c[k > 0 ? k : 1];
            for (int j = 0; j < k; j++) c[j] = cova(&m, &d[sel[j]], x, y, z);
            if (krige(&m, d, sel, k, x, y, z, ordinary, a, w)) {
                est = ordinary ? 0 : mean; var = sill(&m);
                for (int j = 0; j < k; j++) { est += w[j] * (d[sel[j]].v - (ordinary ? 0 : mean)); var -= w[j] * c[j]; }
                if (ordinary) var -= w[k];
                if (var < 0) var = 0;
            }
        }
        fprintf(o, "%d,%.10g,%.10g,%.15g,%.15g\n", i + 1, x, y, est, var);
    }
    fclose(o); free(mem); free(d);
}

/* Order relations: the cumulative probabilities (in cutoff order ord) within [0, 1] and not
 * decreasing: the mean of the upward and the downward corrections. */
static void order(double *p, const int *ord, int nc) {
    double up[nc > 0 ? nc : 1], lo = 1;
    for (int k = 0; k < nc; k++) {
        double t = fmin(1, fmax(0, p[ord[k]]));
        up[k] = k && up[k - 1] > t ? up[k - 1] : t;
    }
    for (int k = nc - 1; k >= 0; k--) {
        double t = fmin(1, fmax(0, p[ord[k]]));
        if (t < lo) lo = t;
        p[ord[k]] = (up[k] + lo) / 2;
    }
}

static const double *cutkey;
static int bycut(const void *a, const void *b) {
    double x = cutkey[*(const int *)a], y = cutkey[*(const int *)b];
    return x < y ? -1 : x > y;
}

/* Writes ik3d.out (the file the caller copies to the output named in ik3d.par): one row per
 * node with the cumulative probability P(Z <= cutoff) at each cutoff, or -999. */
void DoIK(void) {
    FILE *f = fopen("ik3d.par", "r"), *o;
    char data[1024]; int ic[4] = {1, 2, 3, 4}, n, nc; double v[4] = {0}, tmin, tmax; Grid g; Search s;
    if (!f) return;
    fname(f, data);
    rd(f); if (nums(v, 4) == 4) for (int i = 0; i < 4; i++) ic[i] = (int)v[i];
    rd(f);                                      /* soft data: none */
    rd(f); v[0] = -1e21; v[1] = 1e21; nums(v, 2); tmin = v[0]; tmax = v[1];
    rd(f); rd(f); rd(f);                        /* output name, debug level and file */
    readgrid(f, &g);
    readsearch(f, &s, 0);
    s.noct = (int)num(f);
    rd(f);
    int ordinary = num(f) == 0;                 /* kriging type: 0 ordinary, else simple with each cutoff's CDF */
    nc = (int)num(f); if (nc < 0) nc = 0;
    double cut[nc + 1], cdf[nc + 1]; int ord[nc + 1]; Vario *m = calloc(nc + 1, sizeof *m);
    for (int c = 0; c < nc; c++) {
        rd(f); v[0] = v[1] = v[2] = v[3] = 0; nums(v, 4);
        cut[c] = v[0]; cdf[c] = v[1]; ord[c] = c;
        readvario(f, &m[c], (int)v[2], v[3]);
    }
    fclose(f);
    cutkey = cut; qsort(ord, nc, sizeof *ord, bycut);
    Datum *d = readdata(data, ic, tmin, tmax, &n);
    int *sel, *idx; double *d2, *a, *w; void *mem = scratch(n, &sel, &idx, &d2, &a, &w);
    if (!(o = fopen("ik3d.out", "w"))) { free(mem); free(d); free(m); return; }
    for (int i = 0; i < g.nx * g.ny * g.nz; i++) {
        double x, y, z, p[nc + 1]; node(&g, i, &x, &y, &z);
        int k = neighbours(d, n, &s, x, y, z, sel, idx, d2), ok = k > 0;
        for (int c = 0; c < nc && ok; c++) {
            double mean = ordinary ? 0 : cdf[c];
            if (!(ok = krige(&m[c], d, sel, k, x, y, z, ordinary, a, w))) break;
            p[c] = mean;
            for (int j = 0; j < k; j++) p[c] += w[j] * ((d[sel[j]].v <= cut[c]) - mean);
        }
        if (ok) order(p, ord, nc);
        for (int c = 0; c < nc; c++) fprintf(o, c ? " %.10g" : "%.10g", ok ? p[c] : UNEST);
        fprintf(o, "\n");
    }
    fclose(o); free(mem); free(d); free(m);
}

/* The local distribution of one node: cumulative probability f[] at the sorted cutoffs z[],
 * with F = 0 at z[0] (data minimum) and F = 1 at z[nc+1] (data maximum), linear in between. */
static double cdfat(const double *z, const double *f, int nc, double t) {
    if (t <= z[0]) return 0;
    for (int k = 1; k <= nc + 1; k++)
        if (t <= z[k]) return z[k] > z[k - 1] ? f[k - 1] + (f[k] - f[k - 1]) * (t - z[k - 1]) / (z[k] - z[k - 1]) : f[k];
    return 1;
}

static double quantile(const double *z, const double *f, int nc, double p) {
    if (p <= 0) return z[0];
    for (int k = 1; k <= nc + 1; k++)
        if (p <= f[k]) return f[k] > f[k - 1] ? z[k - 1] + (z[k] - z[k - 1]) * (p - f[k - 1]) / (f[k] - f[k - 1]) : z[k - 1];
    return z[nc + 1];
}

/* Writes postik.out: one value per node of the indicator kriging file named in postik.par:
 * option 1 the E-type mean, 2 the probability of exceeding the parameter, 3 the value whose
 * cumulative probability is the parameter; -999 where the node was not estimated. */
void DoPostIK(void) {
    FILE *f = fopen("postik.par", "r"), *in, *o;
    char name[1024], out[1024]; double v[4] = {0};
    if (!f) return;
    fname(f, name); fname(f, out);
    rd(f); nums(v, 2); int opt = (int)v[0]; double par = v[1];
    int nc = (int)num(f); if (nc < 0) nc = 0;
    double cut[nc + 2]; int ord[nc + 1];
    for (int c = 0; c < nc; c++) { cut[c] = num(f); ord[c] = c; }
    for (int i = 0; i < 3; i++) rd(f);
    rd(f); v[0] = v[1] = 0; nums(v, 2); double zmin = v[0], zmax = v[1];
    for (int i = 0; i < 5; i++) rd(f);
    int nx = (int)num(f), ny = (int)num(f), nz = (int)num(f);
    fclose(f);
    cutkey = cut; qsort(ord, nc, sizeof *ord, bycut);
    if (!(o = fopen(out, "w"))) return;
    in = fopen(name, "r");
    for (int i = 0; i < nx * ny * nz; i++) {
        double p[nc + 1], z[nc + 2], fz[nc + 2], r = UNEST; int got = in && rd(in) ? nums(p, nc) : 0;
        if (got == nc && nc > 0 && p[0] != UNEST) {
            z[0] = fmin(zmin, cut[ord[0]]); fz[0] = 0;
            for (int k = 0; k < nc; k++) { z[k + 1] = cut[ord[k]]; fz[k + 1] = p[ord[k]]; }
            z[nc + 1] = fmax(zmax, cut[ord[nc - 1]]); fz[nc + 1] = 1;
            if (opt == 1) { r = 0; for (int k = 1; k <= nc + 1; k++) r += (fz[k] - fz[k - 1]) * (z[k] + z[k - 1]) / 2; }
            else if (opt == 2) r = 1 - cdfat(z, fz, nc, par);
            else if (opt == 3) r = quantile(z, fz, nc, par);
        }
        fprintf(o, "%.15g\n", r);
    }
    if (in) fclose(in);
    fclose(o);
}

#include "cokriging.h"
