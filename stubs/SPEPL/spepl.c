/* Stand-in for the routine SPEPL of SPEPL.dll, a Windows DLL that can't be had here. The build
   (src/spettriGUI.vbproj) compiles it into libSPEPL.so beside spettriGUI.exe, where Mono loads it
   for the Declare of Form1. It computes the elastic or constant-ductility elastic-perfectly-plastic
   response spectrum of a ground-acceleration record by Newmark's average-acceleration method. */
#include <math.h>

#define NPER 400

/* Peak |u| of a unit-mass oscillator of circular frequency w, damping ratio csi and yield force
   fy, starting at rest, under the record, each record step split into pinf sub-steps. */
static double peak(const double *at, const double *aa, int nrig, int pinf, double w, double csi,
                   double fy)
{
    double k = w * w, c = 2.0 * csi * w;
    double u = 0.0, v = 0.0, f = 0.0, a = -aa[0], umax = 0.0;
    int i, s;
    for (i = 0; i + 1 < nrig; i++) {
        double dt = (at[i + 1] - at[i]) / pinf;
        double k0 = 4.0 / (dt * dt) + 2.0 * c / dt;
        for (s = 1; s <= pinf; s++) {
            double p = -(aa[i] + (aa[i + 1] - aa[i]) * s / pinf);
            double g = -(4.0 / dt + c) * v - a - p;
            /* The step's equation k0*du + g + f(u + du) = 0: elastic trial, else on the yield
               plateau, where the spring force stays at +-fy. */
            double du = -(g + f) / (k0 + k);
            double fn = f + k * du;
            if (fabs(fn) > fy) {
                fn = fn > 0.0 ? fy : -fy;
                du = -(g + fn) / k0;
            }
            a = 4.0 * (du - dt * v) / (dt * dt) - a;
            v = 2.0 * du / dt - v;
            u += du;
            f = fn;
            if (fabs(u) > umax)
                umax = fabs(u);
        }
    }
    return umax;
}

/* TA and SA get the periods 0.01 s to 4.00 s and their pseudo-accelerations: w^2 * max|u| when
   DUTTTAR is 1, else the yield force that gives the ductility DUTTTAR to within 1%. */
void SPEPL(const double *at, const double *aa, double *ta, double *sa, int nrig, int pinf,
           double csi, double dutttar)
{
    int j, n;
    for (j = 0; j < NPER; j++) {
        double t = 0.01 * (j + 1), w = 2.0 * acos(-1.0) / t;
        double fy = w * w * peak(at, aa, nrig, pinf, w, csi, HUGE_VAL);
        if (dutttar > 1.0 && fy > 0.0) {
            double lo = 1e-3 * fy, hi = fy;
            for (n = 0; n < 60; n++) {
                double mu;
                fy = 0.5 * (lo + hi);
                mu = w * w * peak(at, aa, nrig, pinf, w, csi, fy) / fy;
                if (fabs(mu / dutttar - 1.0) <= 0.01)
                    break;
                if (mu > dutttar)
                    lo = fy;
                else
                    hi = fy;
            }
        }
        ta[j] = t;
        sa[j] = fy;
    }
}
