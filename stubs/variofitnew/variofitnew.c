/* Stand-in for the program's native DLL variofitnew: fits a semivariogram model to the experimental
   semivariogram by weighted least squares (weight = number of pairs / lag squared). Input is the
   file the program writes in the current directory (variofitIN.txt: number of directions; lags per
   direction; angles; number of structures; a count; "number of models, model IDs"; a count; then
   per lag "index lag semivariance pairs tolerance tolerance", the first direction's lags first).
   Output is the file it reads (variofitOUT.txt, one value a line: nugget, number of structures,
   then per structure ID, contribution, angle, major range, minor range). Model IDs and forms are
   the program's: 1 spherical, 2 exponential 1 - exp(-h/a), 3 Gaussian 1 - exp(-h^2/a^2). Nugget
   and contributions (non-negative) are solved exactly for given ranges; the ranges (one per
   structure and direction, a second direction giving the minor range) are searched on a log
   grid, then refined by a compass search. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <math.h>

#define MAXLAG 512
static int nlag, ldir[MAXLAG], ndir, nstr, type[2];
static double lh[MAXLAG], lg[MAXLAG], lw[MAXLAG], lo, hi;

static double shape(int t, double h, double a)
{
    double r = h / a;
    if (t == 1) return r < 1 ? 1.5 * r - 0.5 * r * r * r : 1;
    if (t == 2) return 1 - exp(-r);
    return 1 - exp(-r * r);
}

/* For log ranges la[s * ndir + d], the least weighted sum of squares with nugget and contributions
   >= 0 (every subset of free terms is solved, the best feasible kept); coef gets them. */
static double solve(const double *la, double *coef)
{
    int k = 1 + nstr;
    double best = INFINITY;
    for (int set = 0; set < (1 << k); set++) {
        double A[3][4] = { { 0 } }, x[3] = { 0 };
        int idx[3], m = 0;
        for (int j = 0; j < k; j++) if (set & (1 << j)) idx[m++] = j;
        for (int i = 0; i < nlag; i++) {
            double f[3] = { 1, 0, 0 };
            for (int s = 0; s < nstr; s++) f[1 + s] = shape(type[s], lh[i], exp(la[s * ndir + ldir[i]]));
            for (int p = 0; p < m; p++) {
                for (int q = 0; q < m; q++) A[p][q] += lw[i] * f[idx[p]] * f[idx[q]];
                A[p][m] += lw[i] * f[idx[p]] * lg[i];
            }
        }
        int ok = 1;
        for (int p = 0; p < m && ok; p++) {               /* Gauss-Jordan with partial pivoting */
            int r = p;
            for (int q = p + 1; q < m; q++) if (fabs(A[q][p]) > fabs(A[r][p])) r = q;
            if (fabs(A[r][p]) < 1e-300) { ok = 0; break; }
            for (int c = 0; c <= m; c++) { double t = A[p][c]; A[p][c] = A[r][c]; A[r][c] = t; }
            for (int q = 0; q < m; q++) if (q != p) {
                double t = A[q][p] / A[p][p];
                for (int c = p; c <= m; c++) A[q][c] -= t * A[p][c];
            }
        }
        if (!ok) continue;
        for (int p = 0; p < m; p++) { x[idx[p]] = A[p][m] / A[p][p]; if (x[idx[p]] < 0) ok = 0; }
        if (!ok) continue;
        double sse = 0;
        for (int i = 0; i < nlag; i++) {
            double g = x[0];
            for (int s = 0; s < nstr; s++) g += x[1 + s] * shape(type[s], lh[i], exp(la[s * ndir + ldir[i]]));
            sse += lw[i] * (g - lg[i]) * (g - lg[i]);
        }
        if (sse < best) { best = sse; memcpy(coef, x, sizeof x); }
    }
    return best;
}

/* Best log ranges for the current model types: a grid over every range, then a compass search. */
static double fit(double *la, double *coef)
{
    int np = nstr * ndir, g = np == 1 ? 60 : np == 2 ? 30 : np == 3 ? 14 : 9, tot = 1;
    double cur[4], best = INFINITY, c[3];
    for (int p = 0; p < np; p++) tot *= g;
    for (int n = 0; n < tot; n++) {
        for (int p = 0, r = n; p < np; p++, r /= g) cur[p] = lo + (hi - lo) * (r % g) / (g - 1);
        double e = solve(cur, c);
        if (e < best) { best = e; memcpy(la, cur, sizeof cur); memcpy(coef, c, sizeof c); }
    }
    for (double step = (hi - lo) / (g - 1); step > 1e-5;) {
        int moved = 0;
        for (int p = 0; p < np; p++)
            for (int sgn = -1; sgn <= 1; sgn += 2) {
                memcpy(cur, la, sizeof cur);
                cur[p] = fmin(hi, fmax(lo, cur[p] + sgn * step));
                double e = solve(cur, c);
                if (e < best) { best = e; memcpy(la, cur, sizeof cur); memcpy(coef, c, sizeof c); moved = 1; }
            }
        if (!moved) step /= 2;
    }
    return best;
}

void variofitnew(void)
{
    int nl[2] = { 0, 0 }, nmod, mods[3], k = 0;
    double ang[2] = { 0, 0 }, d;
    char line[1024];
    remove("variofitOUT.txt");
    FILE *f = fopen("variofitIN.txt", "r");
    if (!f) return;
    if (fscanf(f, "%d", &ndir) != 1 || ndir < 1 || ndir > 2) { fclose(f); return; }
    for (int i = 0; i < ndir; i++) if (fscanf(f, "%d", &nl[i]) != 1) { fclose(f); return; }
    for (int i = 0; i < ndir; i++) if (fscanf(f, "%lf", &ang[i]) != 1) { fclose(f); return; }
    if (fscanf(f, "%d %lf %d", &nstr, &d, &nmod) != 3 || nstr < 1 || nstr > 2 || nmod < 1 || nmod > 3) { fclose(f); return; }
    for (int i = 0; i < nmod; i++) if (fscanf(f, "%d", &mods[i]) != 1) { fclose(f); return; }
    if (fscanf(f, "%lf", &d) != 1) { fclose(f); return; }
    fgets(line, sizeof line, f);
    nlag = 0; lo = INFINITY; hi = 0;
    for (int dir = 0; dir < ndir; dir++)
        for (int i = 0; i < nl[dir] && fgets(line, sizeof line, f); i++) {
            double idx, h, g, n = 0;
            if (sscanf(line, "%lf %lf %lf %lf", &idx, &h, &g, &n) < 3) { i--; continue; }
            if (!(h > 0) || nlag == MAXLAG) continue;
            lh[nlag] = h; lg[nlag] = g; ldir[nlag] = dir; lw[nlag] = (n > 0 ? n : 1) / (h * h);
            lo = fmin(lo, h); hi = fmax(hi, h); nlag++;
        }
    fclose(f);
    if (nlag < 2) return;
    lo = log(lo / 5); hi = log(2 * hi);

    /* Every choice of model (two structures: every pair of the chosen models). */
    double best = INFINITY, bla[4] = { 0 }, bco[3] = { 0 }, la[4], co[3];
    int bt[2] = { 0, 0 };
    for (int a = 0; a < nmod; a++)
        for (int b = (nstr == 2 ? a : 0); b < (nstr == 2 ? nmod : 1); b++) {
            type[0] = mods[a]; type[1] = mods[b];
            double e = fit(la, co);
            if (e < best) { best = e; memcpy(bla, la, sizeof la); memcpy(bco, co, sizeof co); bt[0] = type[0]; bt[1] = type[1]; k = 1; }
        }
    if (!k) return;
    f = fopen("variofitOUT.txt", "w");
    if (!f) return;
    fprintf(f, "%.10g\n%d\n", bco[0], nstr);
    for (int s = 0; s < nstr; s++)
        fprintf(f, "%d\n%.10g\n%.10g\n%.10g\n%.10g\n", bt[s], bco[1 + s], ang[0], exp(bla[s * ndir]), exp(bla[s * ndir + ndir - 1]));
    fclose(f);
}
