/* Stand-in for the Windows "Distance" DLL that the contouring library's InverseDistance.vb declares: inverse-distance
   weighting with power, search radius, nearest-point count, plateau radius and missing value, run
   in a background thread over the grid set by InvDstSetGrid(Ex). */
#include <stdlib.h>
#include <math.h>
#include "grid.h"

static Grid g;
static double power = 2.0, radius = 0.0, tolerance = 15.0, plateau = 0.0, missing = 0.0;
static int nearest = 0;

int InvDstCreate(void)
{
    grid_free(&g);
    g.created = 1;
    return 0;
}

int InvDstDelete(void) { grid_free(&g); return 0; }

int InvDstSetGrid(int ncol, double *px, int nrow, double *py) { return grid_set_coords(&g, ncol, px, nrow, py, NULL); }
int InvDstSetGridEx(int ncol, double *px, int nrow, double *py, int *type) { return grid_set_coords(&g, ncol, px, nrow, py, type); }
int InvDstSetData(int n, double *x, double *y, double *z) { return grid_set_data(&g, n, x, y, z); }

double InvDstGetSearchRadius(void) { return radius; }
double InvDstSetSearchRadius(double d) { double o = radius; radius = d; return o; }
int InvDstGetNearestPoints(void) { return nearest; }
int InvDstSetNearestPoints(int n) { int o = nearest; nearest = n; return o; }
double InvDstGetPower(void) { return power; }
double InvDstSetPower(double p) { double o = power; power = p; return o; }
double InvDstGetTolerance(void) { return tolerance; }
double InvDstSetTolerance(double t) { double o = tolerance; tolerance = t; return o; }
double InvDstSetPlateauRadius(double r) { double o = plateau; plateau = r; return o; }
double InvDstSetMissingValue(double v) { double o = missing; missing = v; return o; }

static double estimate(double px, double py, int *idx, double *dist, int k)
{
    int m = grid_nearest(&g, px, py, k, radius, idx, dist);
    if (m == 0) return missing;
    double sw = 0, swz = 0;
    for (int i = 0; i < m; i++) {
        double d = dist[i] < plateau ? plateau : dist[i];
        if (d == 0) return g.z[idx[i]];
        double w = 1.0 / pow(d, power);
        sw += w; swz += w * g.z[idx[i]];
    }
    return swz / sw;
}

static void *run(void *arg)
{
    (void)arg;
    int k = nearest > 0 && nearest < g.n ? nearest : g.n;
    int *idx = malloc(sizeof(int) * (k > 0 ? k : 1));
    double *dist = malloc(sizeof(double) * (k > 0 ? k : 1));
    for (int r = 0; r < g.nrow && !g.cancel; r++) {
        for (int c = 0; c < g.ncol; c++) {
            int cell = r * g.ncol + c;
            g.values[cell] = (g.type && g.type[cell] == 0) ? missing : estimate(g.gx[c], g.gy[r], idx, dist, k);
        }
        g.progress = (r + 1) * 100 / g.nrow;
    }
    free(idx); free(dist);
    g.finished = 1;
    return NULL;
}

int InvDstCalculateInThread(void) { return grid_start(&g, run); }
int InvDstGetCurrentProgress(void) { return g.progress; }
int InvDstCancel(void) { g.cancel = 1; return 0; }
int InvDstIsFinish(void) { return g.finished ? 1 : 0; }

int InvDstGetValues(double *v)
{
    if (!g.finished || !g.values) return -1;
    for (int i = 0; i < g.ncol * g.nrow; i++) v[i] = g.values[i];
    return 0;
}
