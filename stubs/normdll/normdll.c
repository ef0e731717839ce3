/* Stand-in for the program's native normdll.dll: normal, the standard normal cumulative
   distribution function, Result = P(Z <= Standard) (e.g. 1.96 gives 0.975). */
#include <math.h>

void normal(double *z, double *p)
{
    *p = 0.5 * erfc(-*z / sqrt(2.0));
}
