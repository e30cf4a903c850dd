/* Stand-in for SPdbUSBABR6.dll, the spectrometer's USB driver that 004_SM301SDKDotnet imports.
   A plain simulated device: it keeps what it is told (integration time, well depth, TEC setpoint and
   power, trigger mode, shutter) and computes what it returns from that state. Built with gcc as a
   shared library named SPdbUSBABR6.dll, the file name Mono probes for the DllImport. */
#include <math.h>
#include <string.h>
#include <time.h>

#define SP_NO_ERROR 1
#define SP_EXT_TRG_WAITING (-99)
#define SP_NOT_OPEN (-1)
#define SP_BAD_ARG (-2)
#define PIXELS 256
#define CHANNELS 8

typedef struct {
    int open, inttime, well, shutter, balance, tecpower, tecset, extmode, polarity, delay, delaymode, stored;
    double temp, temptime, armedtime;
    unsigned int seed;
} device;

static device dev[CHANNELS];
static const double wlcal[3] = { 900.0, 3.5, -0.0005 };  /* wavelength calibration polynomial, nm */

static double now(void) {
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec + ts.tv_nsec / 1e9;
}

static device *get(int ch) {
    if (ch < 0 || ch >= CHANNELS || !dev[ch].open) return 0;
    return &dev[ch];
}

/* The digital TEC setpoint is hundredths of a degree above -100 C. */
static int anal_to_dig(double t) { return (int)lround((t + 100.0) * 100.0); }
static double dig_to_anal(int d) { return d / 100.0 - 100.0; }

/* The cooler moves toward its setpoint at 1 C per second while powered, and drifts back to 25 C when off. */
static void update_temp(device *d) {
    double t = now(), target = d->tecpower ? dig_to_anal(d->tecset) : 25.0, step = t - d->temptime;
    d->temptime = t;
    if (fabs(target - d->temp) <= step) d->temp = target;
    else d->temp += target > d->temp ? step : -step;
}

static int noise(device *d) {
    d->seed = d->seed * 1103515245u + 12345u;
    return (int)((d->seed >> 16) % 7) - 3;
}

static void raw_frame(device *d, int *pix) {
    double wellscale = 1.0 / (1 + d->well);
    for (int i = 0; i < PIXELS; i++) {
        double dark = 1000.0 + 40.0 * ((i * 37) % 11);
        double light = d->shutter ? 0.0 : (200.0 + 800.0 * sin(3.14159265 * i / PIXELS)) * d->inttime / 1000.0 * wellscale;
        double v = dark + light + noise(d);
        pix[i] = v > 65535 ? 65535 : (int)v;
    }
}

/* Armed for an external trigger, a read waits until the trigger has come: 20 ms plus the delay after arming. */
static int trigger_wait(device *d) {
    if (!d->extmode) return 0;
    if (d->armedtime == 0) d->armedtime = now();
    if (now() - d->armedtime < 0.02 + d->delay / 1e6) return 1;
    d->armedtime = 0;
    return 0;
}

static int read_frame(int ch, int *pix, int raw, double gain, int offset) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    if (trigger_wait(d)) return SP_EXT_TRG_WAITING;
    raw_frame(d, pix);
    if (raw) return SP_NO_ERROR;
    for (int i = 0; i < PIXELS; i++) {
        double v = pix[i];
        if (d->balance >= 0) v -= 40.0 * ((i * 37) % 11) + (d->balance > 0 ? 1000.0 : 0.0);
        v = v * gain + offset;
        pix[i] = v < 0 ? 0 : v > 65535 ? 65535 : (int)v;
    }
    return SP_NO_ERROR;
}

int spSetIniVarEx(int ch) {
    if (ch < 0 || ch >= CHANNELS) return SP_BAD_ARG;
    device *d = &dev[ch];
    if (!d->open) {
        memset(d, 0, sizeof *d);
        d->inttime = 100; d->balance = -1; d->tecset = anal_to_dig(25.0); d->temp = 25.0; d->seed = 1u + ch;
        d->temptime = now();
    }
    d->open = 1;
    return SP_NO_ERROR;
}

int spCloseEx(void) {
    for (int i = 0; i < CHANNELS; i++) dev[i].open = 0;
    return SP_NO_ERROR;
}

int spTestBoard(void) {
    for (int i = 0; i < CHANNELS; i++) if (dev[i].open) return SP_NO_ERROR;
    return SP_NOT_OPEN;
}

int spSetIntTimeEx(int ch, int t) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    if (t < 1 || t > 65535) return SP_BAD_ARG;
    d->inttime = t;
    return SP_NO_ERROR;
}

int spSetWellDepth(int ch, int w) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    if (w < 0 || w > 7) return SP_BAD_ARG;
    d->well = w;
    return SP_NO_ERROR;
}

int spReadDataEx(int ch, int *pix) { return read_frame(ch, pix, 0, 1.0, 0); }
int spReadDataEx_Raw(int ch, int *pix) { return read_frame(ch, pix, 1, 1.0, 0); }
int spReadDataEx_Adv(int ch, double gain, int offset, int *pix) { return read_frame(ch, pix, 0, gain, offset); }

int spGetWLTable(int ch, double *wl) {
    if (!get(ch)) return SP_NOT_OPEN;
    for (int i = 0; i < PIXELS; i++) wl[i] = wlcal[0] + wlcal[1] * i + wlcal[2] * i * i;
    return SP_NO_ERROR;
}

/* Least squares by the normal equations, solved with Gaussian elimination; coefs[0] is the constant term. */
int spPolyFit(double *x, double *y, short n, double *coefs, short order) {
    int m = order + 1;
    double a[11][12];
    if (order < 0 || order > 9 || n < m) return SP_BAD_ARG;
    for (int r = 0; r < m; r++) {
        for (int c = 0; c <= m; c++) a[r][c] = 0;
        for (int k = 0; k < n; k++) {
            double p = pow(x[k], r);
            for (int c = 0; c < m; c++) a[r][c] += p * pow(x[k], c);
            a[r][m] += p * y[k];
        }
    }
    for (int c = 0; c < m; c++) {
        int best = c;
        for (int r = c + 1; r < m; r++) if (fabs(a[r][c]) > fabs(a[best][c])) best = r;
        for (int k = 0; k <= m; k++) { double t = a[c][k]; a[c][k] = a[best][k]; a[best][k] = t; }
        if (fabs(a[c][c]) < 1e-300) return SP_BAD_ARG;
        for (int r = 0; r < m; r++) {
            if (r == c) continue;
            double f = a[r][c] / a[c][c];
            for (int k = c; k <= m; k++) a[r][k] -= f * a[c][k];
        }
    }
    for (int c = 0; c < m; c++) coefs[c] = a[c][m] / a[c][c];
    return SP_NO_ERROR;
}

int spPolyCalc(double *coefs, short order, double x, double *y) {
    if (order < 0) return SP_BAD_ARG;
    double v = 0;
    for (int i = order; i >= 0; i--) v = v * x + coefs[i];
    y[0] = v;
    return SP_NO_ERROR;
}

int spTECoolerPWR(int ch, int state) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    update_temp(d);
    d->tecpower = state != 0;
    return SP_NO_ERROR;
}

int spSetTECoolerEx(int ch, double t) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    update_temp(d);
    d->tecset = anal_to_dig(t);
    return SP_NO_ERROR;
}

int spTECoolerReadTECPT(int ch, int *sp) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    sp[0] = d->tecset;
    return SP_NO_ERROR;
}

int spTECPT_DigToAnal(int dig, double *anal) {
    anal[0] = dig_to_anal(dig);
    return SP_NO_ERROR;
}

/* Status bits: 1 power on, 2 temperature within 0.5 C of the setpoint. */
int spReadStatusTE(int ch, int navg, int *status, double *te) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    update_temp(d);
    status[0] = d->tecpower | (fabs(d->temp - dig_to_anal(d->tecset)) < 0.5 ? 2 : 0);
    te[0] = d->temp;
    return SP_NO_ERROR;
}

int spSetShutterPos(int ch, int pos) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    d->shutter = pos != 0;
    return SP_NO_ERROR;
}

int spBalanceEx(int ch, int option) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    if (option < 0 || option > 2) return SP_BAD_ARG;
    d->balance = option;
    return SP_NO_ERROR;
}

int spConfgTrigger(int ch, int polarity) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    d->polarity = polarity != 0;
    return SP_NO_ERROR;
}

int spConfgTriggerDelay(int ch, int value, int mode) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    if (value < 0) return SP_BAD_ARG;
    d->delay = value; d->delaymode = mode;
    return SP_NO_ERROR;
}

int spSetExtTrgMode(int ch, int state) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    d->extmode = state != 0;
    d->armedtime = 0;
    return SP_NO_ERROR;
}

int spStoreAllEx(int ch) {
    device *d = get(ch);
    if (!d) return SP_NOT_OPEN;
    d->stored = 1;
    return SP_NO_ERROR;
}
