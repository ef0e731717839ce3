// Stand-in for the minimizeModels library, which can't be had here: it fits a spherical, exponential
// or Gaussian semivariogram model (nugget N, contribution C, range A) to experimental lag points by a
// brute-force search over a default range of each parameter, keeping the least sum of squared errors.
// The model forms are the program's own (StructureID 1, 2 and 3 in modGraphicFunctionsLibrary).
using System;

public static class minimizeModels
{
    public class minimizeSphericalBruteForceReturn { public double A, C, N, MinimizedValue; }
    public class minimizeExponentialBruteForceReturn { public double A, C, N, MinimizedValue; }
    public class minimizeGaussianBruteForceReturn { public double A, C, N, MinimizedValue; }

    static double Spherical(double h, double a) => h < a ? 1.5 * (h / a) - 0.5 * Math.Pow(h / a, 3) : 1.0;
    static double Exponential(double h, double a) => 1 - Math.Exp(-(h / a));
    static double Gaussian(double h, double a) => 1 - Math.Exp(-(h * h / (a * a)));

    public static minimizeSphericalBruteForceReturn minimizeSphericalBruteForceDefaultRangeNoOptimizations(double[] x, double[] y, int rangeSteps, int contributionSteps, int nuggetSteps)
    {
        var r = new minimizeSphericalBruteForceReturn();
        Fit(x, y, rangeSteps, contributionSteps, nuggetSteps, Spherical, out r.A, out r.C, out r.N, out r.MinimizedValue);
        return r;
    }

    public static minimizeExponentialBruteForceReturn minimizeExponentialBruteForceDefaultRangeNoOptimizations(double[] x, double[] y, int rangeSteps, int contributionSteps, int nuggetSteps)
    {
        var r = new minimizeExponentialBruteForceReturn();
        Fit(x, y, rangeSteps, contributionSteps, nuggetSteps, Exponential, out r.A, out r.C, out r.N, out r.MinimizedValue);
        return r;
    }

    public static minimizeGaussianBruteForceReturn minimizeGaussianBruteForceDefaultRangeNoOptimizations(double[] x, double[] y, int rangeSteps, int contributionSteps, int nuggetSteps)
    {
        var r = new minimizeGaussianBruteForceReturn();
        Fit(x, y, rangeSteps, contributionSteps, nuggetSteps, Gaussian, out r.A, out r.C, out r.N, out r.MinimizedValue);
        return r;
    }

    // The default ranges: the range up to the largest lag, the nugget and the contribution up to the
    // largest semivariance. A point whose lag and value are both 0 is an unused slot and is skipped.
    static void Fit(double[] x, double[] y, int rangeSteps, int contributionSteps, int nuggetSteps,
        Func<double, double, double> shape, out double bestA, out double bestC, out double bestN, out double best)
    {
        bestA = bestC = bestN = 0;
        best = double.MaxValue;
        double maxLag = 0, maxValue = 0;
        for (int i = 0; i < x.Length; i++) { maxLag = Math.Max(maxLag, x[i]); maxValue = Math.Max(maxValue, y[i]); }
        if (maxLag <= 0) return;
        for (int ia = 1; ia <= rangeSteps; ia++)
        for (int ic = 1; ic <= contributionSteps; ic++)
        for (int inug = 0; inug < nuggetSteps; inug++)
        {
            double a = maxLag * ia / rangeSteps, c = maxValue * ic / contributionSteps, n = maxValue * inug / nuggetSteps, sum = 0;
            for (int i = 0; i < x.Length; i++)
            {
                if (x[i] == 0 && y[i] == 0) continue;
                double d = n + c * shape(x[i], a) - y[i];
                sum += d * d;
            }
            if (sum < best) { best = sum; bestA = a; bestC = c; bestN = n; }
        }
    }
}
