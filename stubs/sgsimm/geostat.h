/* Stands in for part of the program's native simulation DLLs (sgsimm.dll, sgsmdll.dll,
   SISIMMmodified.dll): helpers they share, included by each one's C file. Parameter-file lines,
   a random generator, the standard normal distribution, variogram covariances (1 spherical,
   2 exponential, 3 Gaussian, as the program's variogram plots draw them), the neighbour search
   in the search ellipsoid and a small kriging solver. Textbook methods. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <math.h>

#define GS_LINE 4096
#define GS_PI 3.14159265358979323846
#define GS_MAXNB 256

/* The next line of a parameter file, trimmed. */
static int gs_line(FILE *f, char *buf)
{
    size_t n;
    if (!fgets(buf, GS_LINE, f)) { buf[0] = 0; return 0; }
    n = strlen(buf);
    while (n && strchr("\r\n \t", buf[n - 1])) buf[--n] = 0;
    return 1;
}

/* Up to n numbers from the next line; returns how many were read. */
static int gs_nums(FILE *f, double *v, int n)
{
    char buf[GS_LINE], *p = buf, *e;
    int k = 0;
    if (!gs_line(f, buf)) return 0;
    while (k < n && *p) {
        double d = strtod(p, &e);
        if (e == p) { p++; continue; }
        v[k++] = d;
        p = e;
    }
    return k;
}

static double gs_num(FILE *f) { double v = 0; gs_nums(f, &v, 1); return v; }

/* A file name line: Windows separators turned into '/', a drive-letter path cut to its name. */
static void gs_name(FILE *f, char *name)
{
    char buf[GS_LINE], *p = buf, *s;
    gs_line(f, buf);
    while (*p == ' ' || *p == '\t') p++;
    for (s = p; *s; s++) if (*s == '\\') *s = '/';
    if (p[0] && p[1] == ':' && (s = strrchr(p, '/')) != NULL) p = s + 1;
    strcpy(name, p);
}

/* splitmix64 random numbers, uniform in (0,1). */
typedef struct { unsigned long long s; } gs_rng;

static double gs_uniform(gs_rng *r)
{
    unsigned long long z = (r->s += 0x9E3779B97F4A7C15ULL);
    z = (z ^ (z >> 30)) * 0xBF58476D1CE4E5B9ULL;
    z = (z ^ (z >> 27)) * 0x94D049BB133111EBULL;
    z ^= z >> 31;
    return ((double)(z >> 11) + 0.5) / 9007199254740992.0;
}

static double gs_cdf(double y) { return 0.5 * erfc(-y / sqrt(2.0)); }

/* Inverse standard normal: rational approximation refined by one Newton-Halley step. */
static double gs_inv(double p)
{
    static const double a[] = {-39.69683028665376, 220.9460984245205, -275.9285104469687, 138.3577518672690, -30.66479806614716, 2.506628277459239};
    static const double b[] = {-54.47609879822406, 161.5858368580409, -155.6989798598866, 66.80131188771972, -13.28068155288572};
    static const double c[] = {-0.007784894002430293, -0.3223964580411365, -2.400758277161838, -2.549671010331292, 4.374664141464968, 2.938163982698783};
    static const double d[] = {0.007784695709041462, 0.3224671290700398, 2.445134137142996, 3.754408661907416};
    double q, r, x, e, u;
    if (p <= 0) return -1e10;
    if (p >= 1) return 1e10;
    if (p < 0.02425 || p > 0.97575) {
        q = sqrt(-2 * log(p < 0.5 ? p : 1 - p));
        x = (((((c[0] * q + c[1]) * q + c[2]) * q + c[3]) * q + c[4]) * q + c[5]) / ((((d[0] * q + d[1]) * q + d[2]) * q + d[3]) * q + 1);
        if (p > 0.5) x = -x;
    } else {
        q = p - 0.5; r = q * q;
        x = (((((a[0] * r + a[1]) * r + a[2]) * r + a[3]) * r + a[4]) * r + a[5]) * q / (((((b[0] * r + b[1]) * r + b[2]) * r + b[3]) * r + b[4]) * r + 1);
    }
    e = gs_cdf(x) - p;
    u = e * sqrt(2 * GS_PI) * exp(x * x / 2);
    return x - u / (1 + x * u / 2);
}

static double gs_gauss(gs_rng *r) { return gs_inv(gs_uniform(r)); }

/* Reduced distance of a lag in an ellipsoid: azimuth (clockwise from north), dip and roll in
   degrees, major axis length a, minor/major and vertical/major ratios. use_z 0 drops depth. */
static double gs_reduced(const double ang[3], const double anis[2], double a, double dx, double dy, double dz, int use_z)
{
    static double last[3] = {0, 0, 0}, c[6] = {0, 1, 0, 1, 0, 1};   /* sines and cosines of the last angles */
    double r1 = anis[0] > 0 ? anis[0] : 1, r2 = anis[1] > 0 ? anis[1] : 1;
    double h1, h2, h3, t1, t3, u2, u3;
    int i;
    if (ang[0] != last[0] || ang[1] != last[1] || ang[2] != last[2])
        for (i = 0; i < 3; i++) { last[i] = ang[i]; c[2 * i] = sin(ang[i] * GS_PI / 180); c[2 * i + 1] = cos(ang[i] * GS_PI / 180); }
    if (!use_z) dz = 0;
    h1 = dx * c[0] + dy * c[1];
    h2 = dx * c[1] - dy * c[0];
    h3 = dz;
    t1 = h1 * c[3] + h3 * c[2];
    t3 = -h1 * c[2] + h3 * c[3];
    u2 = h2 * c[5] + t3 * c[4];
    u3 = -h2 * c[4] + t3 * c[5];
    if (a <= 0) return (t1 == 0 && u2 == 0 && u3 == 0) ? 0 : 1e30;
    return sqrt(t1 * t1 + (u2 / r1) * (u2 / r1) + (u3 / r2) * (u3 / r2)) / a;
}

typedef struct { int it; double a, cc, ang[3], anis[2]; } gs_struct;
typedef struct { int nst; double c0; gs_struct st[4]; int use_z; } gs_model;

/* Drops the structures that take no part: no model (0, or the unset -999) or no contribution;
   a model with no sill left becomes a pure nugget of 1. */
static void gs_keep_structures(gs_model *m)
{
    int i, n = 0;
    if (m->c0 < 0) m->c0 = 0;
    for (i = 0; i < m->nst; i++) if (m->st[i].it >= 1 && m->st[i].cc > 0) m->st[n++] = m->st[i];
    m->nst = n;
    if (m->c0 <= 0 && n == 0) m->c0 = 1;
}

static double gs_sill(const gs_model *m)
{
    double s = m->c0;
    int i;
    for (i = 0; i < m->nst; i++) s += m->st[i].cc;
    return s;
}

/* Covariance C(h) = sill - gamma(h). */
static double gs_cov(const gs_model *m, double dx, double dy, double dz)
{
    double c = 0, h;
    int i;
    if (!m->use_z) dz = 0;
    if (dx * dx + dy * dy + dz * dz < 1e-20) return gs_sill(m);
    for (i = 0; i < m->nst; i++) {
        const gs_struct *s = &m->st[i];
        h = gs_reduced(s->ang, s->anis, s->a, dx, dy, dz, m->use_z);
        if (s->it == 2) c += s->cc * exp(-h);
        else if (s->it == 3) c += s->cc * exp(-h * h);
        else c += s->cc * (h < 1 ? 1 - (1.5 * h - 0.5 * h * h * h) : 0);
    }
    return c;
}

/* One structure from a line "it a cc ..." and a line "ang1 ang2 ang3 anis1 anis2". */
static void gs_read_struct(FILE *f, gs_struct *s)
{
    double v[5] = {0, 0, 0, 0, 0}, w[5] = {0, 0, 0, 1, 1};
    gs_nums(f, v, 3);
    gs_nums(f, w, 5);
    if (w[0] == -999) w[0] = 0;
    s->it = (int)v[0]; s->a = v[1]; s->cc = v[2];
    s->ang[0] = w[0]; s->ang[1] = w[1]; s->ang[2] = w[2]; s->anis[0] = w[3]; s->anis[1] = w[4];
}

/* The search ellipsoid: radius, angles, ratios, octant limit (0 none). */
typedef struct { double r, ang[3], anis[2]; int noct, use_z; } gs_search;

/* The program writes -999 for a parameter left unset: no radius limit, no octant limit, no
   rotation, default data counts. */
#define GS_UNSET -999
static void gs_fix_search(gs_search *s, int *ndmin, int *ndmax, int *nodmax)
{
    int i;
    if (s->r <= 0) s->r = 1e30;
    if (s->noct < 0) s->noct = 0;
    for (i = 0; i < 3; i++) if (s->ang[i] == GS_UNSET) s->ang[i] = 0;
    if (*ndmin < 0) *ndmin = 0;
    if (*ndmax <= 0) *ndmax = 16;
    if (*nodmax < 0) *nodmax = 12;
    if (*ndmax > GS_MAXNB / 2) *ndmax = GS_MAXNB / 2;
    if (*nodmax > GS_MAXNB / 2) *nodmax = GS_MAXNB / 2;
}

/* The search lines both parameter files hold: octant limit, radius, three angles and two
   ratios, minimum and maximum data, maximum previously simulated nodes. */
static void gs_read_search(FILE *f, gs_search *s, int *ndmin, int *ndmax, int *nodmax)
{
    double v[5] = {0, 0, 0, 1, 1};
    int i;
    s->noct = (int)gs_num(f);
    s->r = gs_num(f);
    gs_nums(f, v, 5);
    for (i = 0; i < 3; i++) s->ang[i] = v[i];
    s->anis[0] = v[3]; s->anis[1] = v[4];
    v[0] = 0; v[1] = 16; gs_nums(f, v, 2); *ndmin = (int)v[0]; *ndmax = (int)v[1];
    *nodmax = (int)gs_num(f);
}

/* Keeps the nmax nearest candidates (reduced distance <= 1), at most noct per octant. */
typedef struct { int n, imax, idx[GS_MAXNB]; double d[GS_MAXNB]; int oct[GS_MAXNB]; } gs_nb;

static void gs_nb_add(gs_nb *b, int nmax, const gs_search *s, int idx, double dx, double dy, double dz)
{
    double span = s->r * (s->anis[0] > 1 ? s->anis[0] : 1) * (s->anis[1] > 1 ? s->anis[1] : 1), d;
    int o, i, cnt = 0, worst = -1;
    if (nmax <= 0 || fabs(dx) > span || fabs(dy) > span || (s->use_z && fabs(dz) > span)) return;
    d = gs_reduced(s->ang, s->anis, s->r, dx, dy, dz, s->use_z);
    if (d > 1) return;
    if (nmax > GS_MAXNB) nmax = GS_MAXNB;
    o = (dx > 0) + 2 * (dy > 0) + 4 * (s->use_z && dz > 0);
    if (s->noct > 0) {
        for (i = 0; i < b->n; i++) if (b->oct[i] == o) { cnt++; if (worst < 0 || b->d[i] > b->d[worst]) worst = i; }
        if (cnt >= s->noct) {
            if (b->d[worst] <= d) return;
            i = worst;
            goto put;
        }
    }
    if (b->n < nmax) i = b->n++;
    else {
        if (b->d[b->imax] <= d) return;
        i = b->imax;
    }
put:
    b->idx[i] = idx; b->d[i] = d; b->oct[i] = o;
    if (b->n == nmax) for (i = 0, b->imax = 0; i < b->n; i++) if (b->d[i] > b->d[b->imax]) b->imax = i;
}

/* Solves a (n x n, row-major) w = r by Gaussian elimination with partial pivoting. */
static int gs_solve(int n, double *a, double *r)
{
    int i, j, k, p;
    for (k = 0; k < n; k++) {
        p = k;
        for (i = k + 1; i < n; i++) if (fabs(a[i * n + k]) > fabs(a[p * n + k])) p = i;
        if (fabs(a[p * n + k]) < 1e-14) return 0;
        if (p != k) {
            double t;
            for (j = 0; j < n; j++) { t = a[k * n + j]; a[k * n + j] = a[p * n + j]; a[p * n + j] = t; }
            t = r[k]; r[k] = r[p]; r[p] = t;
        }
        for (i = k + 1; i < n; i++) {
            double m = a[i * n + k] / a[k * n + k];
            for (j = k; j < n; j++) a[i * n + j] -= m * a[k * n + j];
            r[i] -= m * r[k];
        }
    }
    for (i = n - 1; i >= 0; i--) {
        for (j = i + 1; j < n; j++) r[i] -= a[i * n + j] * r[j];
        r[i] /= a[i * n + i];
    }
    return 1;
}

/* Kriging at (x0,y0,z0) from n points: simple (mean 0 of the residuals, ok 0) or ordinary
   (ok 1). Gives the weights in w and the kriging variance; returns 0 when the system fails. */
static int gs_krige(const gs_model *m, int n, const double *x, const double *y, const double *z,
                    double x0, double y0, double z0, int ok, double *w, double *var)
{
    static double a[(GS_MAXNB + 1) * (GS_MAXNB + 1)];
    double r[GS_MAXNB + 1], rr[GS_MAXNB + 1], sill = gs_sill(m);
    int i, j, ne = n + (ok ? 1 : 0);
    if (n <= 0) { *var = sill; return 1; }
    for (i = 0; i < n; i++) {
        for (j = 0; j < n; j++) a[i * ne + j] = gs_cov(m, x[i] - x[j], y[i] - y[j], z[i] - z[j]);
        a[i * ne + i] += 1e-9 * sill;
        r[i] = rr[i] = gs_cov(m, x[i] - x0, y[i] - y0, z[i] - z0);
        if (ok) { a[i * ne + n] = 1; a[n * ne + i] = 1; }
    }
    if (ok) { a[n * ne + n] = 0; r[n] = rr[n] = 1; }
    if (!gs_solve(ne, a, r)) return 0;
    *var = sill;
    for (i = 0; i < ne; i++) *var -= r[i] * rr[i];
    for (i = 0; i < n; i++) w[i] = r[i];
    return 1;
}

/* The grid of block centres, x fastest, then y, then z (the program's block order). */
typedef struct { int nx, ny, nz; double xmn, ymn, zmn, xs, ys, zs; } gs_grid;

static void gs_read_grid(FILE *f, gs_grid *g)
{
    double v[3];
    v[0] = 1; v[1] = 0; v[2] = 1; gs_nums(f, v, 3); g->nx = (int)v[0]; g->xmn = v[1]; g->xs = v[2];
    v[0] = 1; v[1] = 0; v[2] = 1; gs_nums(f, v, 3); g->ny = (int)v[0]; g->ymn = v[1]; g->ys = v[2];
    v[0] = 1; v[1] = 0; v[2] = 1; gs_nums(f, v, 3); g->nz = (int)v[0]; g->zmn = v[1]; g->zs = v[2];
    if (g->nx < 1) g->nx = 1;
    if (g->ny < 1) g->ny = 1;
    if (g->nz < 1) g->nz = 1;
}

static void gs_node_xyz(const gs_grid *g, int k, double *x, double *y, double *z);

/* The nmax nearest nodes marked in known[], from the box of nodes around the search ellipsoid
   of node kk. */
static void gs_nb_nodes(gs_nb *b, int nmax, const gs_search *s, const gs_grid *g, int kk, const char *known)
{
    double span = s->r * (s->anis[0] > 1 ? s->anis[0] : 1) * (s->anis[1] > 1 ? s->anis[1] : 1), x0, y0, z0;
    int ix0 = kk % g->nx, iy0 = (kk / g->nx) % g->ny, iz0 = kk / (g->nx * g->ny), rx, ry, rz, ix, iy, iz;
    rx = span / fabs(g->xs) < g->nx ? (int)(span / fabs(g->xs)) + 1 : g->nx;
    ry = span / fabs(g->ys) < g->ny ? (int)(span / fabs(g->ys)) + 1 : g->ny;
    rz = g->nz > 1 && span / fabs(g->zs) < g->nz ? (int)(span / fabs(g->zs)) + 1 : g->nz - 1;
    gs_node_xyz(g, kk, &x0, &y0, &z0);
    for (iz = iz0 > rz ? iz0 - rz : 0; iz <= iz0 + rz && iz < g->nz; iz++)
    for (iy = iy0 > ry ? iy0 - ry : 0; iy <= iy0 + ry && iy < g->ny; iy++)
    for (ix = ix0 > rx ? ix0 - rx : 0; ix <= ix0 + rx && ix < g->nx; ix++) {
        int k2 = ix + g->nx * (iy + g->ny * iz);
        double x2, y2, z2;
        if (k2 == kk || !known[k2]) continue;
        gs_node_xyz(g, k2, &x2, &y2, &z2);
        gs_nb_add(b, nmax, s, k2, x2 - x0, y2 - y0, z2 - z0);
    }
}

static void gs_node_xyz(const gs_grid *g, int k, double *x, double *y, double *z)
{
    *x = g->xmn + (k % g->nx) * g->xs;
    *y = g->ymn + ((k / g->nx) % g->ny) * g->ys;
    *z = g->zmn + (k / (g->nx * g->ny)) * g->zs;
}

/* u, in blocks from the lower edge of a grid of n blocks, moved into the edge block when it lies
   on the grid's lower or outer edge to within rounding (the data box is the grid's edge). */
static double gs_on_edge(double u, int n)
{
    return u < 0 && u > -1e-6 ? 0 : u >= n && u < n + 1e-6 ? n - 0.5 : u;
}

/* The node whose block holds (x,y,z), or -1 outside the grid. */
static int gs_node_of(const gs_grid *g, double x, double y, double z)
{
    int ix = (int)floor(gs_on_edge((x - g->xmn) / g->xs + 0.5, g->nx));
    int iy = (int)floor(gs_on_edge((y - g->ymn) / g->ys + 0.5, g->ny));
    int iz = g->nz > 1 ? (int)floor(gs_on_edge((z - g->zmn) / g->zs + 0.5, g->nz)) : 0;
    if (ix < 0 || iy < 0 || iz < 0 || ix >= g->nx || iy >= g->ny || iz >= g->nz) return -1;
    return ix + g->nx * (iy + g->ny * iz);
}

/* Data file: whitespace-separated columns; icol (1-based, 0 none) for x, y, z and the value;
   values outside [tmin, tmax) are left out. Returns the number kept. */
static int gs_read_data(const char *name, const int icol[4], double tmin, double tmax,
                        double **x, double **y, double **z, double **v)
{
    FILE *f = fopen(name, "r");
    char buf[GS_LINE];
    int n = 0, cap = 0;
    if (!f) return -1;
    *x = *y = *z = *v = NULL;
    while (fgets(buf, GS_LINE, f)) {
        double c[64], t[4];
        char *p = buf, *e;
        int k = 0, j;
        while (k < 64) { double d = strtod(p, &e); if (e == p) break; c[k++] = d; p = e; }
        if (k == 0) continue;
        for (j = 0; j < 4; j++) t[j] = (icol[j] >= 1 && icol[j] <= k) ? c[icol[j] - 1] : 0;
        if (icol[3] < 1 || icol[3] > k || t[3] < tmin || t[3] >= tmax) continue;
        if (n == cap) {
            cap = cap ? 2 * cap : 64;
            *x = realloc(*x, cap * sizeof(double)); *y = realloc(*y, cap * sizeof(double));
            *z = realloc(*z, cap * sizeof(double)); *v = realloc(*v, cap * sizeof(double));
        }
        (*x)[n] = t[0]; (*y)[n] = t[1]; (*z)[n] = t[2]; (*v)[n] = t[3];
        n++;
    }
    fclose(f);
    return n;
}

/* Tail interpolation between (p0, z0) and (p1, z1) with power w (1 linear). */
static double gs_powint(double p0, double p1, double z0, double z1, double p, double w)
{
    double t = p1 > p0 ? (p - p0) / (p1 - p0) : 0;
    if (t < 0) t = 0;
    if (t > 1) t = 1;
    return z0 + (z1 - z0) * pow(t, w > 0 ? w : 1);
}

/* A random path through nodes 0..n-1 (Fisher-Yates). */
static int *gs_path(int n, gs_rng *r)
{
    int *p = malloc((n > 0 ? n : 1) * sizeof(int)), i;
    for (i = 0; i < n; i++) p[i] = i;
    for (i = n - 1; i > 0; i--) {
        int j = (int)(gs_uniform(r) * (i + 1)), t;
        if (j > i) j = i;
        t = p[i]; p[i] = p[j]; p[j] = t;
    }
    return p;
}
