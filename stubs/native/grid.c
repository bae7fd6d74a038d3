/* Stand-in for the Windows gridding DLLs that Alriria.Libraries.PWContour.Win32 declares: shared grid and data handling. */
#include <stdlib.h>
#include <string.h>
#include <math.h>
#include "grid.h"

static double *copy(const double *src, int n)
{
    double *d = malloc(sizeof(double) * (n > 0 ? n : 1));
    if (d && n > 0) memcpy(d, src, sizeof(double) * n);
    return d;
}

void grid_join(Grid *g)
{
    if (g->running) { pthread_join(g->thread, NULL); g->running = 0; }
}

void grid_free(Grid *g)
{
    g->cancel = 1;
    grid_join(g);
    free(g->x); free(g->y); free(g->z); free(g->gx); free(g->gy); free(g->type); free(g->values);
    memset(g, 0, sizeof(*g));
}

int grid_set_data(Grid *g, int n, const double *x, const double *y, const double *z)
{
    if (!g->created || n < 0) return -1;
    grid_join(g);
    free(g->x); free(g->y); free(g->z);
    g->x = copy(x, n); g->y = copy(y, n); g->z = copy(z, n);
    g->n = n;
    return 0;
}

int grid_set_coords(Grid *g, int ncol, const double *gx, int nrow, const double *gy, const int *type)
{
    if (!g->created || ncol <= 0 || nrow <= 0) return -1;
    grid_join(g);
    free(g->gx); free(g->gy); free(g->type); free(g->values);
    g->gx = copy(gx, ncol); g->gy = copy(gy, nrow);
    g->type = NULL;
    if (type) {
        g->type = malloc(sizeof(int) * ncol * nrow);
        memcpy(g->type, type, sizeof(int) * ncol * nrow);
    }
    g->values = calloc((size_t)ncol * nrow, sizeof(double));
    g->ncol = ncol; g->nrow = nrow;
    g->finished = 0; g->progress = 0;
    return 0;
}

int grid_nearest(const Grid *g, double px, double py, int k, double radius, int *idx, double *dist)
{
    int found = 0;
    for (int i = 0; i < g->n; i++) {
        double d = hypot(g->x[i] - px, g->y[i] - py);
        if (radius > 0 && d > radius) continue;
        if (found == k && d >= dist[k - 1]) continue;
        int j = found < k ? found++ : k - 1;
        while (j > 0 && dist[j - 1] > d) { dist[j] = dist[j - 1]; idx[j] = idx[j - 1]; j--; }
        dist[j] = d; idx[j] = i;
    }
    return found;
}

int grid_start(Grid *g, void *(*run)(void *))
{
    if (!g->created || !g->values) return -1;
    grid_join(g);
    g->finished = 0; g->progress = 0; g->cancel = 0;
    if (pthread_create(&g->thread, NULL, run, g) != 0) return -1;
    g->running = 1;
    return 0;
}
