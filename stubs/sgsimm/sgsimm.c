/* Stands in for the program's native DLL sgsimm.dll: sgsimdll(callback), sequential Gaussian
   simulation from sgsim.par into sgsim.out, and nscoreread(ierror), the normal score transform
   from nscoreread.par. (sgsmdll.dll's sgsimdll() is this same simulation without a callback.)

   sgsim.par, line by line as the program writes it (modContouring):
     data file | columns x y z value weight | trimming limits | 0 | transform table file |
     zmin zmax (tails) | lower tail option, parameter | upper tail option, parameter |
     output file | debug level | debug file | seed | 1 = data assigned to their grid nodes |
     realizations | nx xmn xsiz | ny ymn ysiz | nz zmn zsiz | kriging 0 simple, 1 ordinary |
     octant limit | search radius | search angles (3) and ratios (2) | min max data |
     previously simulated nodes to use | nst nugget | per structure: "it a cc 0 sill" and
     "ang1 ang2 ang3 anis1 anis2".
   Tail options: 1 linear, 2 power, 4 hyperbolic (upper).
   sgsim.out: a title line, "1", "value", then every realization's block values one a line,
   block order x fastest, then y, then z. */
#include "geostat.h"

typedef void (*sgs_callback)(int *block, int *simulation);

/* Ranks with ties sharing their mean rank, turned into normal scores (p = (rank - 0.5)/n). */
static int sgs_cmp(const void *a, const void *b)
{
    double d = **(const double **)a - **(const double **)b;
    return d < 0 ? -1 : d > 0;
}

static void sgs_nscore(int n, const double *v, double *y)
{
    const double **p = malloc((n > 0 ? n : 1) * sizeof(double *));
    int i, j, k;
    for (i = 0; i < n; i++) p[i] = &v[i];
    qsort(p, n, sizeof(double *), sgs_cmp);
    for (i = 0; i < n; i = j) {
        for (j = i + 1; j < n && *p[j] == *p[i]; j++) ;
        for (k = i; k < j; k++) y[p[k] - v] = gs_inv(((i + j + 1) / 2.0 - 0.5) / n);
    }
    free(p);
}

/* Back transform of a normal score through the table (zt, yt increasing, nt entries). */
static double sgs_back(double y, int nt, const double *zt, const double *yt, double zmin, double zmax,
                       int lt, double ltp, int ut, double utp)
{
    double p = gs_cdf(y), p1, pn;
    int i;
    if (nt == 1) return zt[0];
    if (y <= yt[0]) {
        p1 = gs_cdf(yt[0]);
        return gs_powint(0, p1, zmin, zt[0], p, lt == 2 && ltp > 0 ? 1 / ltp : 1);
    }
    if (y >= yt[nt - 1]) {
        pn = gs_cdf(yt[nt - 1]);
        if (ut == 4 && zt[nt - 1] > 0) {
            double w = utp >= 1 ? utp : 1.5, lam = pow(zt[nt - 1], w) * (1 - pn);
            double z = p < 1 ? pow(lam / (1 - p), 1 / w) : zmax;
            return z < zmax ? z : zmax;
        }
        return gs_powint(pn, 1, zt[nt - 1], zmax, p, ut == 2 && utp > 0 ? utp : 1);
    }
    for (i = 1; i < nt - 1 && yt[i] < y; i++) ;
    return zt[i - 1] + (zt[i] - zt[i - 1]) * (y - yt[i - 1]) / (yt[i] - yt[i - 1]);
}

/* The simulation; returns 0 when done, else an error number. */
static int sgs_run(sgs_callback cb)
{
    FILE *f = fopen("sgsim.par", "r"), *o;
    char datafl[GS_LINE], outfl[GS_LINE], dummy[GS_LINE];
    double v[8], tmin, tmax, zmin, zmax, ltp, utp, *x, *y, *z, *val, *ns, *zt, *yt, *sim;
    int icol[4], lt, ut, assign, nsim, ktype, ndmin, ndmax, nodmax, nd, nt, nn, i, k, is;
    int *dnode, *path;
    char *known;
    gs_grid g;
    gs_model m;
    gs_search s;
    gs_rng rng;

    if (!f) return 1;
    gs_name(f, datafl);
    for (i = 0; i < 5; i++) v[i] = 0;
    gs_nums(f, v, 5);
    for (i = 0; i < 4; i++) icol[i] = (int)v[i];
    v[0] = -1e21; v[1] = 1e21; gs_nums(f, v, 2); tmin = v[0]; tmax = v[1];
    gs_line(f, dummy);
    gs_line(f, dummy);
    v[0] = v[1] = 0; gs_nums(f, v, 2); zmin = v[0]; zmax = v[1];
    v[0] = 1; v[1] = 0; gs_nums(f, v, 2); lt = (int)v[0]; ltp = v[1];
    v[0] = 1; v[1] = 0; gs_nums(f, v, 2); ut = (int)v[0]; utp = v[1];
    gs_name(f, outfl);
    gs_line(f, dummy);
    gs_line(f, dummy);
    rng.s = (unsigned long long)gs_num(f);
    assign = (int)gs_num(f);
    nsim = (int)gs_num(f);
    gs_read_grid(f, &g);
    ktype = (int)gs_num(f);
    gs_read_search(f, &s, &ndmin, &ndmax, &nodmax);
    v[0] = 1; v[1] = 0; gs_nums(f, v, 2); m.nst = (int)v[0]; m.c0 = v[1];
    if (m.nst > 4) m.nst = 4;
    if (m.nst < 0) m.nst = 0;
    for (i = 0; i < m.nst; i++) gs_read_struct(f, &m.st[i]);
    fclose(f);

    s.use_z = m.use_z = g.nz > 1;
    gs_fix_search(&s, &ndmin, &ndmax, &nodmax);
    gs_keep_structures(&m);
    nd = gs_read_data(datafl, icol, tmin, tmax, &x, &y, &z, &val);
    if (nd <= 0) return nd < 0 ? 1 : 2;

    /* Normal scores of the data and the transform table (distinct values, increasing). */
    ns = malloc(nd * sizeof(double)); zt = malloc(nd * sizeof(double)); yt = malloc(nd * sizeof(double));
    sgs_nscore(nd, val, ns);
    for (i = 0, nt = 0; i < nd; i++) {
        for (k = 0; k < nt && zt[k] != val[i]; k++) ;
        if (k == nt) { zt[nt] = val[i]; yt[nt++] = ns[i]; }
    }
    for (i = 1; i < nt; i++) for (k = i; k > 0 && zt[k] < zt[k - 1]; k--) {
        double t = zt[k]; zt[k] = zt[k - 1]; zt[k - 1] = t; t = yt[k]; yt[k] = yt[k - 1]; yt[k - 1] = t;
    }
    if (zmin == GS_UNSET || zmin > zt[0]) zmin = zt[0];
    if (zmax == GS_UNSET || zmax < zt[nt - 1]) zmax = zt[nt - 1];

    /* Data assigned to the node of their block (the nearest datum wins). */
    nn = g.nx * g.ny * g.nz;
    sim = malloc(nn * sizeof(double));
    dnode = malloc(nn * sizeof(int));
    known = malloc(nn);
    for (k = 0; k < nn; k++) dnode[k] = -1;
    if (assign) for (i = 0; i < nd; i++) {
        int kk = gs_node_of(&g, x[i], y[i], z[i]);
        double cx, cy, cz, d1, d2;
        if (kk < 0) continue;
        if (dnode[kk] >= 0) {
            gs_node_xyz(&g, kk, &cx, &cy, &cz);
            d1 = pow(x[i] - cx, 2) + pow(y[i] - cy, 2);
            d2 = pow(x[dnode[kk]] - cx, 2) + pow(y[dnode[kk]] - cy, 2);
            if (d1 >= d2) continue;
        }
        dnode[kk] = i;
    }

    o = fopen(outfl, "w");
    if (!o) return 1;
    fprintf(o, "Sequential Gaussian simulation\n1\nvalue\n");
    for (is = 1; is <= nsim; is++) {
        double wx[GS_MAXNB], wy[GS_MAXNB], wz[GS_MAXNB], wv[GS_MAXNB], w[GS_MAXNB];
        int done = 0, ip;
        for (k = 0; k < nn; k++) { sim[k] = dnode[k] >= 0 ? ns[dnode[k]] : NAN; known[k] = 0; }
        path = gs_path(nn, &rng);
        for (ip = 0; ip < nn; ip++) {
            int kk = path[ip], n = 0;
            double x0, y0, z0, mean = 0, var = 1;
            gs_nb bd, bn;
            done++;
            if (cb && (done % 100 == 0 || done == nn)) cb(&done, &is);
            if (dnode[kk] >= 0) continue;
            gs_node_xyz(&g, kk, &x0, &y0, &z0);
            bd.n = bn.n = 0;
            for (i = 0; i < nd; i++) gs_nb_add(&bd, ndmax, &s, i, x[i] - x0, y[i] - y0, z[i] - z0);
            gs_nb_nodes(&bn, nodmax, &s, &g, kk, known);
            for (i = 0; i < bd.n; i++) { wx[n] = x[bd.idx[i]]; wy[n] = y[bd.idx[i]]; wz[n] = z[bd.idx[i]]; wv[n++] = ns[bd.idx[i]]; }
            for (i = 0; i < bn.n; i++) { gs_node_xyz(&g, bn.idx[i], &wx[n], &wy[n], &wz[n]); wv[n++] = sim[bn.idx[i]]; }
            if (n > 0 && n >= ndmin && gs_krige(&m, n, wx, wy, wz, x0, y0, z0, ktype == 1, w, &var)) {
                for (i = 0; i < n; i++) mean += w[i] * wv[i];
                var /= gs_sill(&m);
            } else { mean = 0; var = 1; }
            sim[kk] = mean + sqrt(var > 0 ? var : 0) * gs_gauss(&rng);
            known[kk] = 1;
        }
        free(path);
        for (k = 0; k < nn; k++) {
            double zz = dnode[k] >= 0 ? val[dnode[k]] : sgs_back(sim[k], nt, zt, yt, zmin, zmax, lt, ltp, ut, utp);
            fprintf(o, "%.9G\n", zz);
        }
    }
    if (fclose(o) != 0) return 2;
    free(x); free(y); free(z); free(val); free(ns); free(zt); free(yt); free(sim); free(dnode); free(known);
    return 0;
}

#ifdef SGS_NO_CALLBACK
void sgsimdll(void)
{
    sgs_run(NULL);
}
#else
void sgsimdll(sgs_callback cb)
{
    sgs_run(cb);
}

/* nscoreread.par: data file (one value a line), tmin tmax, output file. The output holds one
   normal score a line for each value; a value outside [tmin, tmax) is written unchanged.
   ierror: 0 done, -1 no data, 1 files not opened, 2 output not written, 3 some values
   outside the limits, 4 all outside. */
void nscoreread(int *ierror)
{
    FILE *f = fopen("nscoreread.par", "r"), *d, *o;
    char datafl[GS_LINE], outfl[GS_LINE], buf[GS_LINE];
    double lim[2] = {-1e21, 1e21}, *all = NULL, *in, *ns;
    int n = 0, cap = 0, nin = 0, i, j;
    *ierror = 1;
    if (!f) return;
    gs_name(f, datafl);
    gs_nums(f, lim, 2);
    gs_name(f, outfl);
    fclose(f);
    if (!(d = fopen(datafl, "r"))) return;
    while (fgets(buf, GS_LINE, d)) {
        char *e;
        double t = strtod(buf, &e);
        if (e == buf) continue;
        if (n == cap) all = realloc(all, (cap = cap ? 2 * cap : 64) * sizeof(double));
        all[n++] = t;
    }
    fclose(d);
    if (n == 0) { *ierror = -1; return; }
    in = malloc(n * sizeof(double)); ns = malloc(n * sizeof(double));
    for (i = 0; i < n; i++) if (all[i] >= lim[0] && all[i] < lim[1]) in[nin++] = all[i];
    sgs_nscore(nin, in, ns);
    if (!(o = fopen(outfl, "w"))) { *ierror = 1; return; }
    for (i = 0, j = 0; i < n; i++) fprintf(o, "%.9G\n", all[i] >= lim[0] && all[i] < lim[1] ? ns[j++] : all[i]);
    *ierror = fclose(o) != 0 ? 2 : nin == 0 ? 4 : nin < n ? 3 : 0;
    free(all); free(in); free(ns);
}
#endif
