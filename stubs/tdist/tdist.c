/* Stand-in for the program's native tdist.dll: tvalue, the upper alpha critical value of
   Student's t distribution with the given degrees of freedom (e.g. alpha 0.05, 9 df: 1.833).
   The t CDF comes from the regularized incomplete beta function (continued fraction); the
   quantile is found by bisection. */
#include <math.h>

/* continued fraction for the incomplete beta function (modified Lentz) */
static double betacf(double a, double b, double x)
{
    double c = 1.0, d = 1.0 - (a + b) * x / (a + 1.0), h;
    if (fabs(d) < 1e-300) d = 1e-300;
    d = 1.0 / d; h = d;
    for (int m = 1; m <= 300; m++) {
        int m2 = 2 * m;
        double aa = m * (b - m) * x / ((a - 1.0 + m2) * (a + m2));
        d = 1.0 + aa * d; if (fabs(d) < 1e-300) d = 1e-300;
        c = 1.0 + aa / c; if (fabs(c) < 1e-300) c = 1e-300;
        d = 1.0 / d; h *= d * c;
        aa = -(a + m) * (a + b + m) * x / ((a + m2) * (a + 1.0 + m2));
        d = 1.0 + aa * d; if (fabs(d) < 1e-300) d = 1e-300;
        c = 1.0 + aa / c; if (fabs(c) < 1e-300) c = 1e-300;
        d = 1.0 / d;
        double del = d * c; h *= del;
        if (fabs(del - 1.0) < 1e-15) break;
    }
    return h;
}

/* regularized incomplete beta I_x(a, b) */
static double betai(double a, double b, double x)
{
    if (x <= 0.0) return 0.0;
    if (x >= 1.0) return 1.0;
    double bt = exp(lgamma(a + b) - lgamma(a) - lgamma(b) + a * log(x) + b * log(1.0 - x));
    if (x < (a + 1.0) / (a + b + 2.0)) return bt * betacf(a, b, x) / a;
    return 1.0 - bt * betacf(b, a, 1.0 - x) / b;
}

/* upper tail probability P(T > t) for t >= 0 */
static double tupper(double t, double df)
{
    return 0.5 * betai(0.5 * df, 0.5, df / (df + t * t));
}

double tvalue(double *alpha, int *df)
{
    double lo = 0.0, hi = 1.0, nu = *df;
    if (nu < 1 || *alpha <= 0.0 || *alpha >= 1.0) return 0.0;
    if (*alpha >= 0.5) return 0.0;
    while (tupper(hi, nu) > *alpha && hi < 1e12) hi *= 2.0;
    for (int i = 0; i < 200 && hi - lo > 1e-12 * hi; i++) {
        double mid = 0.5 * (lo + hi);
        if (tupper(mid, nu) > *alpha) lo = mid; else hi = mid;
    }
    return 0.5 * (lo + hi);
}
