/* Stand-in for the program's native norminv.dll: normalinv, the inverse of the standard normal
   cumulative distribution function, Standardz such that P(Z <= Standardz) = DllAlpha
   (e.g. 0.975 gives 1.96). Found by bisection on the CDF over [-10, 10]; a probability of 0 or 1
   gives the end of that range. */
#include <math.h>

void normalinv(double *p, double *z)
{
    double lo = -10.0, hi = 10.0;
    for (int i = 0; i < 100; i++) {
        double mid = 0.5 * (lo + hi);
        if (0.5 * erfc(-mid / sqrt(2.0)) < *p) lo = mid; else hi = mid;
    }
    *z = 0.5 * (lo + hi);
}
