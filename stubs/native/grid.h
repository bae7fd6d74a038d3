/* Stand-in for the Windows gridding DLLs that Alriria.Libraries.PWContour.Win32 (Kriging.vb, InverseDistance.vb) declares:
   shared state of one gridding object (data points, grid, background run) for both libraries. */
#ifndef SOLRINO_GRID_H
#define SOLRINO_GRID_H
#include <pthread.h>

typedef struct {
    int created;
    int n;                  /* data points */
    double *x, *y, *z;
    int ncol, nrow;         /* grid */
    double *gx, *gy;
    int *type;              /* per cell: 0 = not wanted (InvDstSetGridEx), NULL = all */
    double *values;         /* ncol * nrow results, row by row */
    volatile int progress;  /* 0..100 */
    volatile int finished;
    volatile int cancel;
    int running;
    pthread_t thread;
} Grid;

void grid_free(Grid *g);
int grid_set_data(Grid *g, int n, const double *x, const double *y, const double *z);
int grid_set_coords(Grid *g, int ncol, const double *gx, int nrow, const double *gy, const int *type);
/* Indices of the k nearest data points to (px, py) within radius (0 = any), nearest first. */
int grid_nearest(const Grid *g, double px, double py, int k, double radius, int *idx, double *dist);
int grid_start(Grid *g, void *(*run)(void *));
void grid_join(Grid *g);
#endif
