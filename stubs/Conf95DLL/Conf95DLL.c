/* Stand-in for the program's native Conf95DLL.dll: OneTail, an exact one-sided confidence limit
   for theta = mu + lambda * sigma^2 (Land's method), here the log-scale limit of a lognormal mean
   (lambda 1/2): the log mean M ~ N(mu, sigma^2 / gammasquared), the log standard deviation s with
   nu degrees of freedom. WhichLimit 1 gives the lower, 2 the upper limit at level alpha.
   Given U = gammasquared (M - theta)^2 + nu s^2, the uniformly most powerful unbiased test of
   theta conditions on U; W = gamma (M - theta) / sqrt(U) then has density proportional to
   exp(-gamma lambda sqrt(U) w) (1 - w^2)^((nu - 2) / 2) on [-1, 1]. The limit is the theta at
   which the conditional tail probability of the observed W equals alpha; it is written as
   theta = M + lambda s^2 + s H / sqrt(nu) and H is found by bisection on [-ArgTop, ArgTop] to
   Tolerance in at most MaxNumberIterations steps. Outputs: H, the limit, the time taken (s), the
   bracket width reached (ResultTol) and the number of iterations. */
#include <math.h>
#include <time.h>

/* integral of exp(a (cos f - 1) + k log sin f - lmax) over [f0, f1], Simpson with n steps */
static double simpson(double a, double k, double lmax, double f0, double f1, int n)
{
    double h = (f1 - f0) / n, sum = 0.0;
    for (int i = 0; i <= n; i++) {
        double f = f0 + i * h, sn = sin(f);
        double lg = a * (cos(f) - 1.0) + (k > 0.0 ? (sn > 0.0 ? k * log(sn) : -INFINITY) : 0.0) - lmax;
        sum += (i == 0 || i == n ? 1.0 : (i % 2 ? 4.0 : 2.0)) * exp(lg);
    }
    return sum * h / 3.0;
}

/* P(W <= w) (for the upper limit) or P(W >= w) (for the lower limit) under theta */
static double tailprob(double theta, double m, double s, double nu, double lambda, double g2, int upper)
{
    double u = g2 * (m - theta) * (m - theta) + nu * s * s;
    double w = sqrt(g2) * (m - theta) / sqrt(u);
    double a = sqrt(g2) * lambda * sqrt(u), k = nu - 1.0;
    /* w = -cos f maps [-1, 1] to [0, pi]; the density in f is exp(a cos f) sin^(nu-1) f */
    double c = (a > 0.0 && k > 0.0) ? (-k + sqrt(k * k + 4.0 * a * a)) / (2.0 * a) : (k > 0.0 ? 0.0 : 1.0);
    double lmax = a * (c - 1.0) + (k > 0.0 ? 0.5 * k * log(1.0 - c * c) : 0.0);
    if (w > 1.0) w = 1.0;
    if (w < -1.0) w = -1.0;
    double fobs = acos(-w);
    int n = 2 * (int)fmin(100000.0, fmax(1000.0, 20.0 * M_PI * sqrt(a + nu)));
    double left = simpson(a, k, lmax, 0.0, fobs, n), right = simpson(a, k, lmax, fobs, M_PI, n);
    return upper ? left / (left + right) : right / (left + right);
}

void OneTail(int *which, double *m, double *s, double *nu, double *alpha, double *lambda,
             double *gammasquared, double *argtop, double *tolerance, double *resulttol,
             int *maxit, double *h, double *limit, double *seconds, double *itnum)
{
    clock_t start = clock();
    int upper = (*which == 2), it = 0;
    double lo = -*argtop, hi = *argtop, base = *m + *lambda * *s * *s, scale = *s / sqrt(*nu);
    if (*s > 0.0 && *nu > 0.0) {
        for (it = 0; it < *maxit && hi - lo > *tolerance; it++) {
            double mid = 0.5 * (lo + hi);
            double q = tailprob(base + scale * mid, *m, *s, *nu, *lambda, *gammasquared, upper);
            /* the upper limit's tail falls as theta grows, the lower limit's rises */
            if (upper ? q > *alpha : q < *alpha) lo = mid; else hi = mid;
        }
        *h = 0.5 * (lo + hi);
    } else {
        *h = 0.0;
        scale = 0.0;
        lo = hi;
    }
    *limit = base + scale * *h;
    *resulttol = hi - lo;
    *itnum = it;
    *seconds = (double)(clock() - start) / CLOCKS_PER_SEC;
}
