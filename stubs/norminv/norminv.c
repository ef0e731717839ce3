/* Stand-in for the program's native norminv.dll: normalinv, the inverse of the standard normal
   cumulative distribution function, Standardz such that P(Z <= Standardz) = DllAlpha
   (e.g. 0.975 gives 1.96). Found by bisection on the lower tail over [-10, 0] (upper half by
   symmetry); a probability of 0 or 1 gives -10 or 10. */
#include <math.h>

static double lowerquantile(double p)
{
    double lo = -10.0, hi = 0.0;
    for (int i = 0; i < 100; i++) {
        double mid = 0.5 * (lo + hi);
        if (0.5 * erfc(-mid / sqrt(2.0)) < p) lo = mid; else hi = mid;
    }
    return 0.5 * (lo + hi);
}

void normalinv(double *p, double *z)
{
    *z = *p > 0.5 ? -lowerquantile(1.0 - *p) : lowerquantile(*p);
}
