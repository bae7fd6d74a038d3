/* Stand-in for the Windows "Kriging" DLL that the contouring library's Kriging.vb declares: ordinary kriging with a
   variogram model (0 spherical, 1 exponential, 2 gaussian, 3 linear, 4 circular), range and sill
   (nugget c0, partial sill c1; when not set, c0 = 0 and c1 = the variance of the data), over the
   nearest points of each grid node, run in a background thread over the grid set by
   KrigingSetGridCoordinate, or point by point through KrigingGetEstimation. */
#include <stdlib.h>
#include <math.h>
#include "grid.h"

#define NEIGHBOURS 16

static Grid g;
static int model = 0, block = 0, sill_set = 0;
static double range = 0, c0 = 0, c1 = 0;

int KrigingCreate(void)
{
    grid_free(&g);
    g.created = 1;
    model = 0; block = 0; sill_set = 0; range = 0; c0 = 0; c1 = 0;
    return 0;
}

int KrigingDelete(void) { grid_free(&g); return 0; }

int KrigingSetData(int n, double *x, double *y, double *z) { return grid_set_data(&g, n, x, y, z); }
int KrigingSetGridCoordinate(int nx, double *px, int ny, double *py) { return grid_set_coords(&g, nx, px, ny, py, NULL); }

double KrigingSetRange(double d) { double o = range; range = d; return o; }
double KrigingGetRange(void) { return range; }

int KrigingSetModel(int n)
{
    if (!g.created) return -2;
    if (n < 0 || n > 4) return -4;
    if (n == model) return -3;
    model = n;
    return 0;
}

int KrigingGetModel(void) { return model; }

double KrigingSetSill(double dc0, double dc1)
{
    if (!g.created) return -2;
    c0 = dc0; c1 = dc1; sill_set = 1;
    return 0;
}

double KrigingGetSill(double *dc0, double *dc1) { *dc0 = c0; *dc1 = c1; return 0; }
int KrigingSetBlockKriging(int n) { block = n; return 0; }
int KrigingGetMaxProgressBar(void) { return 100; }

static double gamma_of(double h)
{
    if (h <= 0) return 0;
    double a = range > 0 ? range : 1, r = h / a;
    switch (model) {
    case 1: return c0 + c1 * (1 - exp(-3 * r));
    case 2: return c0 + c1 * (1 - exp(-3 * r * r));
    case 3: return c0 + c1 * (r < 1 ? r : 1);
    case 4: return r >= 1 ? c0 + c1 : c0 + c1 * (1 - 2 / M_PI * (acos(r) - r * sqrt(1 - r * r)));
    default: return r >= 1 ? c0 + c1 : c0 + c1 * (1.5 * r - 0.5 * r * r * r);
    }
}

/* Fills the sill from the data and a default range from the data extent, where not set. */
static void prepare(void)
{
    if (!sill_set && g.n > 0) {
        double mean = 0, var = 0;
        for (int i = 0; i < g.n; i++) mean += g.z[i];
        mean /= g.n;
        for (int i = 0; i < g.n; i++) var += (g.z[i] - mean) * (g.z[i] - mean);
        c0 = 0; c1 = g.n > 1 ? var / (g.n - 1) : 0;
        if (c1 <= 0) c1 = 1;
    }
    if (range <= 0 && g.n > 0) {
        double x0 = g.x[0], x1 = g.x[0], y0 = g.y[0], y1 = g.y[0];
        for (int i = 1; i < g.n; i++) {
            if (g.x[i] < x0) x0 = g.x[i]; if (g.x[i] > x1) x1 = g.x[i];
            if (g.y[i] < y0) y0 = g.y[i]; if (g.y[i] > y1) y1 = g.y[i];
        }
        range = hypot(x1 - x0, y1 - y0) / 2;
    }
}

/* Solves the (m+1) x (m+1) ordinary kriging system for the point (px, py). */
static double estimate(double px, double py)
{
    int idx[NEIGHBOURS];
    double dist[NEIGHBOURS], a[NEIGHBOURS + 1][NEIGHBOURS + 2];
    int m = grid_nearest(&g, px, py, NEIGHBOURS, 0, idx, dist);
    if (m == 0) return 0;
    if (dist[0] == 0) return g.z[idx[0]];
    int n = m + 1;
    for (int i = 0; i < m; i++) {
        for (int j = 0; j < m; j++)
            a[i][j] = gamma_of(hypot(g.x[idx[i]] - g.x[idx[j]], g.y[idx[i]] - g.y[idx[j]]));
        a[i][m] = 1;
        a[i][n] = gamma_of(dist[i]);
    }
    for (int j = 0; j < m; j++) a[m][j] = 1;
    a[m][m] = 0; a[m][n] = 1;
    for (int c = 0; c < n; c++) {
        int p = c;
        for (int r = c + 1; r < n; r++) if (fabs(a[r][c]) > fabs(a[p][c])) p = r;
        if (fabs(a[p][c]) < 1e-12) {
            double sw = 0, swz = 0;   /* singular: fall back to inverse distance squared */
            for (int i = 0; i < m; i++) { double w = 1 / (dist[i] * dist[i]); sw += w; swz += w * g.z[idx[i]]; }
            return swz / sw;
        }
        if (p != c) for (int k = 0; k <= n; k++) { double t = a[c][k]; a[c][k] = a[p][k]; a[p][k] = t; }
        for (int r = 0; r < n; r++) {
            if (r == c || a[r][c] == 0) continue;
            double f = a[r][c] / a[c][c];
            for (int k = c; k <= n; k++) a[r][k] -= f * a[c][k];
        }
    }
    double z = 0;
    for (int i = 0; i < m; i++) z += a[i][n] / a[i][i] * g.z[idx[i]];
    return z;
}

int KrigingCalculate(void)
{
    if (!g.created || g.n == 0) return -1;
    prepare();
    return 0;
}

double KrigingGetEstimation(double x, double y) { return estimate(x, y); }

static void *run(void *arg)
{
    (void)arg;
    prepare();
    for (int r = 0; r < g.nrow && !g.cancel; r++) {
        for (int c = 0; c < g.ncol; c++) g.values[r * g.ncol + c] = estimate(g.gx[c], g.gy[r]);
        g.progress = (r + 1) * 100 / g.nrow;
    }
    g.finished = 1;
    return NULL;
}

int KrigingCalculateInThread(void) { return g.n == 0 ? -1 : grid_start(&g, run); }
int KrigingGetCurrentProgress(void) { return g.progress; }
int KrigingCancel(void) { g.cancel = 1; return 0; }
int KrigingIsFinish(void) { return g.finished ? 1 : 0; }

int KrigingGetValues(double *v)
{
    if (!g.finished || !g.values) return -1;
    for (int i = 0; i < g.ncol * g.nrow; i++) v[i] = g.values[i];
    return 0;
}
