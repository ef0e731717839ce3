/* Stands in for the program's native DLL SISIMMmodified.dll: sisimmmodified(), sequential
   indicator simulation of one realization, or of one stretch of its random path, for the
   indicator cutoffs of sisimmodified.par.

   sisimmodified.par, line by line as the program writes it (WriteIndicatorSimulationParametersToFile):
     data file | first path position to simulate (1-based) | number of positions |
     columns x y z value | trimming limits | zmin zmax | lower tail option, parameter |
     middle option, parameter | upper tail option, parameter | file with tabulated values |
     its value and weight columns | soft data file (not used) | output file | debug level |
     debug file | kriging 0 simple, 1 ordinary | seed | nx xmn xsiz | ny ymn ysiz |
     nz zmn zsiz | simulation type | octant limit | search radius | search angles (3) and
     ratios (2) | min max data | previously simulated nodes to use | 0 0 | trend (1 none) |
     number of cutoffs | per cutoff "cutoff cdf nst nugget" and per structure "it a cc" and
     "ang1 ang2 ang3 anis1 anis2".
   Options: 1 linear, 2 power (parameter), 3 tabulated values (middle), 4 hyperbolic (upper).
   The random path is patharray.out (node numbers 1..N, one a line) when it holds the whole
   grid, else one drawn from the seed. The output file holds one value a line for every block
   (x fastest, then y, then z); a file already there with every block is read first, its
   -999 blocks are those still to simulate and the others condition the new ones. Data are
   assigned to the block that holds them. */
#include "../sgsimm/geostat.h"

#define SIS_UNKNOWN -999.0
#define SIS_MAXCUT 64

/* Order relations: each probability in [0,1] and the cdf non-decreasing (mean of an upward
   and a downward correction). */
static void sis_order(int nc, double *c)
{
    double up[SIS_MAXCUT], dn[SIS_MAXCUT];
    int k;
    for (k = 0; k < nc; k++) c[k] = c[k] < 0 ? 0 : c[k] > 1 ? 1 : c[k];
    for (k = 0; k < nc; k++) up[k] = k && up[k - 1] > c[k] ? up[k - 1] : c[k];
    for (k = nc - 1; k >= 0; k--) dn[k] = k < nc - 1 && dn[k + 1] < c[k] ? dn[k + 1] : c[k];
    for (k = 0; k < nc; k++) c[k] = 0.5 * (up[k] + dn[k]);
}

static int sis_cmp(const void *a, const void *b)
{
    double d = *(const double *)a - *(const double *)b;
    return d < 0 ? -1 : d > 0;
}

void sisimmmodified(void)
{
    FILE *f = fopen("sisimmodified.par", "r"), *o;
    char datafl[GS_LINE], tabfl[GS_LINE], outfl[GS_LINE], buf[GS_LINE];
    double v[8], tmin, tmax, zmin, zmax, ltp, mtp, utp, cut[SIS_MAXCUT], cdf[SIS_MAXCUT];
    double *x, *y, *z, *val, *sim, *tab = NULL, *tx, *ty, *tz;
    int icol[4], tcol[4] = {0, 0, 0, 0}, start, count, lt, mt, ut, ktype, ndmin, ndmax, nodmax, nc, nd, nn, ntab = 0;
    int i, k, ip, *dnode, *path = NULL;
    char *known;
    gs_grid g;
    gs_model m[SIS_MAXCUT];
    gs_search s;
    gs_rng rng;

    if (!f) return;
    gs_name(f, datafl);
    start = (int)gs_num(f);
    count = (int)gs_num(f);
    for (i = 0; i < 4; i++) v[i] = 0;
    gs_nums(f, v, 4);
    for (i = 0; i < 4; i++) icol[i] = (int)v[i];
    v[0] = -1e21; v[1] = 1e21; gs_nums(f, v, 2); tmin = v[0]; tmax = v[1];
    v[0] = v[1] = 0; gs_nums(f, v, 2); zmin = v[0]; zmax = v[1];
    v[0] = 1; v[1] = 0; gs_nums(f, v, 2); lt = (int)v[0]; ltp = v[1];
    v[0] = 1; v[1] = 0; gs_nums(f, v, 2); mt = (int)v[0]; mtp = v[1];
    v[0] = 1; v[1] = 0; gs_nums(f, v, 2); ut = (int)v[0]; utp = v[1];
    gs_name(f, tabfl);
    v[0] = 0; gs_nums(f, v, 2); tcol[3] = (int)v[0];
    gs_line(f, buf);
    gs_name(f, outfl);
    gs_line(f, buf);
    gs_line(f, buf);
    ktype = (int)gs_num(f);
    rng.s = (unsigned long long)gs_num(f);
    gs_read_grid(f, &g);
    gs_line(f, buf);
    gs_read_search(f, &s, &ndmin, &ndmax, &nodmax);
    gs_line(f, buf);
    gs_line(f, buf);
    nc = (int)gs_num(f);
    if (nc > SIS_MAXCUT) nc = SIS_MAXCUT;
    for (k = 0; k < nc; k++) {
        v[0] = v[1] = v[2] = v[3] = 0;
        gs_nums(f, v, 4);
        cut[k] = v[0]; cdf[k] = v[1]; m[k].nst = (int)v[2]; m[k].c0 = v[3];
        if (m[k].nst > 4) m[k].nst = 4;
        if (m[k].nst < 0) m[k].nst = 0;
        for (i = 0; i < m[k].nst; i++) gs_read_struct(f, &m[k].st[i]);
        gs_keep_structures(&m[k]);
        m[k].use_z = g.nz > 1;
    }
    fclose(f);
    if (nc < 1) return;
    s.use_z = g.nz > 1;
    gs_fix_search(&s, &ndmin, &ndmax, &nodmax);

    nd = gs_read_data(datafl, icol, tmin, tmax, &x, &y, &z, &val);
    if (nd < 0) return;
    if (tcol[3] > 0 && (ntab = gs_read_data(tabfl, tcol, tmin, tmax, &tx, &ty, &tz, &tab)) > 0) {
        qsort(tab, ntab, sizeof(double), sis_cmp);
        free(tx); free(ty); free(tz);
    }
    if (zmin == GS_UNSET || zmin > cut[0]) zmin = cut[0];
    if (zmax == GS_UNSET || zmax < cut[nc - 1]) zmax = cut[nc - 1];

    /* The realization so far, the data's blocks and the path. */
    nn = g.nx * g.ny * g.nz;
    sim = malloc(nn * sizeof(double));
    dnode = malloc(nn * sizeof(int));
    for (k = 0; k < nn; k++) { sim[k] = SIS_UNKNOWN; dnode[k] = -1; }
    if ((o = fopen(outfl, "r")) != NULL) {
        for (k = 0; k < nn && fscanf(o, "%lf", &v[0]) == 1; k++) sim[k] = v[0];
        if (k < nn) for (k = 0; k < nn; k++) sim[k] = SIS_UNKNOWN;
        fclose(o);
    }
    for (i = 0; i < nd; i++) {
        int kk = gs_node_of(&g, x[i], y[i], z[i]);
        double cx, cy, cz;
        if (kk < 0) continue;
        gs_node_xyz(&g, kk, &cx, &cy, &cz);
        if (dnode[kk] >= 0 && pow(x[i] - cx, 2) + pow(y[i] - cy, 2) >= pow(x[dnode[kk]] - cx, 2) + pow(y[dnode[kk]] - cy, 2)) continue;
        dnode[kk] = i;
    }
    for (k = 0; k < nn; k++) if (dnode[k] >= 0) sim[k] = val[dnode[k]];
    known = malloc(nn);
    for (k = 0; k < nn; k++) known[k] = dnode[k] < 0 && sim[k] != SIS_UNKNOWN;
    if ((o = fopen("patharray.out", "r")) != NULL) {
        path = malloc(nn * sizeof(int));
        for (k = 0; k < nn && fscanf(o, "%lf", &v[0]) == 1 && v[0] >= 1 && v[0] <= nn; k++) path[k] = (int)v[0] - 1;
        fclose(o);
        if (k < nn) { free(path); path = NULL; }
    }
    if (!path) path = gs_path(nn, &rng);
    if (start < 1) start = 1;
    if (count < 0 || start - 1 + count > nn) count = nn - start + 1;

    for (ip = start - 1; ip < start - 1 + count; ip++) {
        int kk = path[ip], n = 0, c;
        double x0, y0, z0, wx[GS_MAXNB], wy[GS_MAXNB], wz[GS_MAXNB], wv[GS_MAXNB], w[GS_MAXNB], ccdf[SIS_MAXCUT], var, p, zz;
        gs_nb bd, bn;
        if (dnode[kk] >= 0) continue;
        gs_node_xyz(&g, kk, &x0, &y0, &z0);
        bd.n = bn.n = 0;
        for (i = 0; i < nd; i++) gs_nb_add(&bd, ndmax, &s, i, x[i] - x0, y[i] - y0, z[i] - z0);
        gs_nb_nodes(&bn, nodmax, &s, &g, kk, known);
        for (i = 0; i < bd.n; i++) { wx[n] = x[bd.idx[i]]; wy[n] = y[bd.idx[i]]; wz[n] = z[bd.idx[i]]; wv[n++] = val[bd.idx[i]]; }
        for (i = 0; i < bn.n; i++) { gs_node_xyz(&g, bn.idx[i], &wx[n], &wy[n], &wz[n]); wv[n++] = sim[bn.idx[i]]; }

        /* Kriged probability of not exceeding each cutoff, from the indicators of the neighbours. */
        for (c = 0; c < nc; c++) {
            ccdf[c] = cdf[c];
            if (n > 0 && n >= ndmin && gs_krige(&m[c], n, wx, wy, wz, x0, y0, z0, ktype == 1, w, &var)) {
                double e = ktype == 1 ? 0 : cdf[c];
                for (i = 0; i < n; i++) e += w[i] * ((wv[i] <= cut[c] ? 1.0 : 0.0) - (ktype == 1 ? 0 : cdf[c]));
                ccdf[c] = e;
            }
        }
        sis_order(nc, ccdf);

        /* Draw from the local distribution: the class, then a value within it. */
        p = gs_uniform(&rng);
        for (c = 0; c < nc && p > ccdf[c]; c++) ;
        if (c == 0) zz = gs_powint(0, ccdf[0], zmin, cut[0], p, lt == 2 && ltp > 0 ? 1 / ltp : 1);
        else if (c == nc) {
            double pn = ccdf[nc - 1];
            if (ut == 4 && cut[nc - 1] > 0) {
                double wu = utp >= 1 ? utp : 1.5, lam = pow(cut[nc - 1], wu) * (1 - pn);
                zz = p < 1 ? pow(lam / (1 - p), 1 / wu) : zmax;
                if (zz > zmax) zz = zmax;
                if (zz < cut[nc - 1]) zz = cut[nc - 1];
            } else zz = gs_powint(pn, 1, cut[nc - 1], zmax, p, ut == 2 && utp > 0 ? utp : 1);
        } else {
            double t = ccdf[c] > ccdf[c - 1] ? (p - ccdf[c - 1]) / (ccdf[c] - ccdf[c - 1]) : 0.5;
            int a = 0, b = 0;
            if (mt == 3 && ntab > 0) {
                while (a < ntab && tab[a] <= cut[c - 1]) a++;
                for (b = a; b < ntab && tab[b] <= cut[c]; b++) ;
            }
            if (b > a) zz = tab[a + (int)(t * (b - a - 1) + 0.5)];
            else zz = gs_powint(ccdf[c - 1], ccdf[c], cut[c - 1], cut[c], p, mt == 2 && mtp > 0 ? mtp : 1);
        }
        sim[kk] = zz;
        known[kk] = 1;
    }

    if ((o = fopen(outfl, "w")) != NULL) {
        for (k = 0; k < nn; k++) fprintf(o, "%.9G\n", sim[k]);
        fclose(o);
    }
    free(x); free(y); free(z); free(val); free(sim); free(dnode); free(known); free(path); free(tab);
}
