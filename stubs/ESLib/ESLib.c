/* Stand-in for the program's native ESLib.dll: the elliptical grid (hot spot search) method.
   A hot spot is an ellipse with semi-major axis SemiMajor and semi-minor axis Shape * SemiMajor,
   its major axis at Angle degrees from north (the grid's y axis; 99: any angle, equally likely),
   placed at random on a grid of sampling nodes: GridType 1 square (spacing GridSize), 2
   triangular (equilateral, rows GridSize apart along x, every second row shifted by half), 3
   rectangular (GridSize along x, GridSize * RecRatio along y). All lengths in one unit.
   The hot spot is hit when a node lies inside it. Over one period of the grid, the centres that
   give a hit are the union of copies of the ellipse at the nodes; its area fraction is the
   probability of a hit, integrated row by row (the union of chords at each height) with the
   midpoint rule, and over the angle for a random orientation.
   dElipGridVB returns the probability of a miss (1 - hit). dGridSizeReqVB finds the largest
   grid spacing whose hit probability reaches DesiredProb, dGetSmallestAreaVB the smallest
   semi-major axis hit with DesiredProb on the given grid; both by bisection, writing the value
   found and its hit probability to their last two arguments, returning 0, or 9 when no ellipse
   of that shape can be hit with that probability, or 1 when the goal is not above 0. */
#include <math.h>
#include <stdlib.h>

#define NY 2000
#define NANGLE 90

typedef struct { double s, e; } span;

static int bystart(const void *p, const void *q)
{
    double d = ((const span *)p)->s - ((const span *)q)->s;
    return d < 0 ? -1 : d > 0;
}

/* hit probability for an ellipse (a, b) at angle t (radians from north) */
static double hitfixed(double a, double b, double t, double g, int type, double ratio)
{
    double ux = sin(t), uy = cos(t), vx = cos(t), vy = -sin(t);
    double A = ux * ux / (a * a) + vx * vx / (b * b), B = ux * uy / (a * a) + vx * vy / (b * b);
    double C = uy * uy / (a * a) + vy * vy / (b * b), ymax = sqrt(A / (A * C - B * B));
    double w = g, rs = type == 2 ? g * sqrt(0.75) : type == 3 ? g * ratio : g;
    double hp = type == 2 ? 2.0 * rs : rs, covered = 0.0;
    int nrows = (int)(2.0 * ymax / rs) + 3;
    span *sp = malloc(sizeof(span) * 2 * nrows);
    for (int iy = 0; iy < NY; iy++) {
        double y = (iy + 0.5) * hp / NY, len = 0.0, end = -1.0;
        int n = 0, full = 0;
        for (long k = (long)ceil((y - ymax) / rs); k <= (long)floor((y + ymax) / rs) && !full; k++) {
            double dy = y - k * rs, disc = B * B * dy * dy - A * (C * dy * dy - 1.0);
            if (disc < 0.0) continue;
            double lo = (-B * dy - sqrt(disc)) / A, hi = (-B * dy + sqrt(disc)) / A;
            if (hi - lo >= w) { full = 1; break; }
            double s = fmod((type == 2 && (k & 1) ? 0.5 * w : 0.0) + lo, w);
            if (s < 0.0) s += w;
            if (s + hi - lo <= w) { sp[n].s = s; sp[n++].e = s + hi - lo; }
            else { sp[n].s = s; sp[n++].e = w; sp[n].s = 0.0; sp[n++].e = s + hi - lo - w; }
        }
        if (full) { covered += w; continue; }
        qsort(sp, n, sizeof(span), bystart);
        for (int i = 0; i < n; i++) {
            if (sp[i].e <= end) continue;
            len += sp[i].e - (sp[i].s > end ? sp[i].s : end);
            end = sp[i].e;
        }
        covered += len;
    }
    free(sp);
    return covered / (NY * w);
}

static double hit(double a, double shape, double angle, double g, int type, double ratio)
{
    double p = 0.0;
    if (a <= 0.0 || shape <= 0.0) return 0.0;
    if (g <= 0.0) return 1.0;
    if (type != 3) ratio = 1.0;
    if (angle != 99.0) return hitfixed(a, shape * a, angle * M_PI / 180.0, g, type, ratio);
    /* the grids are symmetric about the x axis, so 0..90 degrees stand for every angle */
    for (int i = 0; i < NANGLE; i++)
        p += hitfixed(a, shape * a, (i + 0.5) * 0.5 * M_PI / NANGLE, g, type, ratio);
    return p / NANGLE;
}

double dElipGridVB(double *semimajor, double *shape, double *angle, double *gridsize,
                   double *gridtype, double *recratio)
{
    return 1.0 - hit(*semimajor, *shape, *angle, *gridsize, (int)*gridtype, *recratio);
}

double dGridSizeReqVB(double *semimajor, double *shape, double *angle, double *gridtype,
                      double *recratio, double *desired, double *gridfound, double *probfound)
{
    int type = (int)*gridtype, i;
    double lo, hi;
    if (*desired <= 0.0) return 1.0;
    if (*semimajor <= 0.0 || *shape <= 0.0 || *desired > 1.0) return 9.0;
    /* the hit probability falls as the spacing grows */
    for (hi = 2.0 * *semimajor, i = 0; i < 200 && hit(*semimajor, *shape, *angle, hi, type, *recratio) >= *desired; i++) hi *= 2.0;
    for (lo = hi / 2.0, i = 0; i < 200 && hit(*semimajor, *shape, *angle, lo, type, *recratio) < *desired; i++) lo /= 2.0;
    if (i == 200) return 9.0;
    for (i = 0; i < 60 && hi - lo > 1e-9 * hi; i++) {
        double mid = 0.5 * (lo + hi);
        if (hit(*semimajor, *shape, *angle, mid, type, *recratio) >= *desired) lo = mid; else hi = mid;
    }
    *gridfound = lo;
    *probfound = hit(*semimajor, *shape, *angle, lo, type, *recratio);
    return 0.0;
}

double dGetSmallestAreaVB(double *gridsize, double *shape, double *angle, double *gridtype,
                          double *recratio, double *desired, double *semimajorfound, double *probfound)
{
    int type = (int)*gridtype, i;
    double lo, hi;
    if (*desired <= 0.0) return 1.0;
    if (*gridsize <= 0.0 || *shape <= 0.0 || *desired > 1.0) return 9.0;
    /* the hit probability grows with the ellipse */
    for (hi = *gridsize, i = 0; i < 200 && hit(hi, *shape, *angle, *gridsize, type, *recratio) < *desired; i++) hi *= 2.0;
    if (i == 200) return 9.0;
    for (lo = hi / 2.0, i = 0; i < 200 && hit(lo, *shape, *angle, *gridsize, type, *recratio) >= *desired; i++) lo /= 2.0;
    for (i = 0; i < 60 && hi - lo > 1e-9 * hi; i++) {
        double mid = 0.5 * (lo + hi);
        if (hit(mid, *shape, *angle, *gridsize, type, *recratio) >= *desired) hi = mid; else lo = mid;
    }
    *semimajorfound = hi;
    *probfound = hit(hi, *shape, *angle, *gridsize, type, *recratio);
    return 0.0;
}
