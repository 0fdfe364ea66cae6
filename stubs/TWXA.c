/*
 * Stand-in for the TWX-N2219 I/O board and its Windows driver TWXA.dll.
 * Not the real driver: one simulated board with only the entry points that
 * Form1 calls, so the program can run where the board cannot be had.
 * Build: gcc -shared -fPIC -o stubs/libTWXA.dll.so stubs/TWXA.c
 * Board 0, or the address 127.0.0.1, answers. Timer channel 0 puts out PWM
 * pulses that turn the motor; its encoder counts them back on channel 2
 * (up while port d bit 7 is set). TWXA_ALARM=1 raises the alarm at open;
 * a pulse on port d bit 0 clears it.
 */
#include <stdlib.h>
#include <string.h>
#include <time.h>

enum { TW_OK = 0, TW_INVALID_HANDLE = 1, TW_DEVICE_NOT_FOUND = 2, TW_INVALID_PARAMETER = 6 };
enum { MODE_DISABLE = 0, MODE_PWM = 1, MODE_COUNT_2PHASE = 5 };
enum { PORT_PIA = 0xFFFFD0, PORT_POD = 0xFFFFD3, PORT_POF = -3 };

struct timer {
    int mode, started, limit;
    double freq, duty, pulses;
    unsigned short count;
};

static struct board {
    int open, alarm;
    unsigned char portd, portf;
    struct timer t[3];
    double last;
} board;

static double now(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec + ts.tv_nsec / 1e9;
}

static int outputting(const struct timer *t)
{
    return t->mode == MODE_PWM && t->started && t->duty > 0
        && (t->limit < 0 || t->pulses < t->limit);
}

/* Brings the board up to the present under its current settings. */
static void advance(void)
{
    double t1 = now();
    struct timer *out = &board.t[0], *enc = &board.t[2];
    if (outputting(out)) {
        double p = out->pulses + out->freq * (t1 - board.last);
        if (out->limit >= 0 && p > out->limit)
            p = out->limit;
        long n = (long)p - (long)out->pulses;
        out->pulses = p;
        if (enc->mode == MODE_COUNT_2PHASE && enc->started)
            enc->count += (board.portd & 0x80) ? n : -n;
    }
    board.last = t1;
}

static int check(void *h)
{
    if (h != &board || !board.open)
        return TW_INVALID_HANDLE;
    advance();
    return TW_OK;
}

static void power_up(void)
{
    memset(board.t, 0, sizeof board.t);
    for (int i = 0; i < 3; i++)
        board.t[i].limit = -1;
    board.portd = board.portf = 0;
}

static int open_board(void **ph, int found)
{
    *ph = 0;
    if (!found)
        return TW_DEVICE_NOT_FOUND;
    const char *alarm = getenv("TWXA_ALARM");
    board.open = 1;
    board.alarm = alarm && strcmp(alarm, "1") == 0;
    power_up();
    board.last = now();
    *ph = &board;
    return TW_OK;
}

int TWXA_Open(void **ph, int number, int opt)
{
    return open_board(ph, number == 0);
}

int TWXA_OpenByAddressA(void **ph, const char *address, int opt)
{
    return open_board(ph, address && strcmp(address, "127.0.0.1") == 0);
}

int TWXA_Close(void *h)
{
    int st = check(h);
    if (st == TW_OK)
        board.open = 0;
    return st;
}

int TWXA_Initialize(void *h, int opt)
{
    int st = check(h);
    if (st == TW_OK)
        power_up();
    return st;
}

/* Checks the handle and a channel number, and brings the board up to now. */
static struct timer *channel(void *h, int ch, int *st)
{
    *st = check(h);
    if (*st == TW_OK && (ch < 0 || ch > 2))
        *st = TW_INVALID_PARAMETER;
    return *st == TW_OK ? &board.t[ch] : 0;
}

int TWXA_TimerSetMode(void *h, int ch, int mode)
{
    int st;
    struct timer *t = channel(h, ch, &st);
    if (t) {
        t->mode = mode;
        t->pulses = 0;
        t->limit = -1;
    }
    return st;
}

int TWXA_TimerSetPwm(void *h, int ch, double *freq, double *duty, double *phase)
{
    int st;
    struct timer *t = channel(h, ch, &st);
    if (t && *freq <= 0)
        return TW_INVALID_PARAMETER;
    if (t) {
        t->freq = *freq;
        t->duty = *duty;
    }
    return st;
}

static int set_started(void *h, int bits, int started)
{
    int st = check(h);
    if (st == TW_OK && (bits & ~7))
        return TW_INVALID_PARAMETER;
    for (int i = 0; st == TW_OK && i < 3; i++)
        if (bits & (1 << i))
            board.t[i].started = started;
    return st;
}

int TWXA_TimerStart(void *h, int bits)
{
    return set_started(h, bits, 1);
}

int TWXA_TimerStop(void *h, int bits)
{
    return set_started(h, bits, 0);
}

int TWXA_TimerSetCnt(void *h, int ch, unsigned short cnt)
{
    int st;
    struct timer *t = channel(h, ch, &st);
    if (t)
        t->count = cnt;
    return st;
}

int TWXA_TimerReadCnt(void *h, int ch, unsigned short *cnt)
{
    int st;
    struct timer *t = channel(h, ch, &st);
    if (t)
        *cnt = t->count;
    return st;
}

int TWXA_TimerSetNumOfPulse(void *h, int ch, int n)
{
    int st;
    struct timer *t = channel(h, ch, &st);
    if (t)
        t->limit = n;
    return st;
}

int TWXA_TimerReadNumOfPulse(void *h, int ch, int *n)
{
    int st;
    struct timer *t = channel(h, ch, &st);
    if (t)
        *n = t->limit < 0 ? -1 : t->limit - (int)t->pulses;
    return st;
}

int TWXA_TimerReadStatus(void *h, int *status)
{
    int st = check(h);
    if (st != TW_OK)
        return st;
    *status = 0;
    for (int i = 0; i < 3; i++) {
        struct timer *t = &board.t[i];
        if (t->mode == MODE_PWM ? outputting(t) : t->started)
            *status |= 1 << i;
    }
    return st;
}

int TWXA_TimerSetLevel(void *h, int bits)
{
    return check(h);
}

int TWXA_PortWrite(void *h, int port, unsigned char data, unsigned char mask)
{
    int st = check(h);
    if (st != TW_OK)
        return st;
    if (port == PORT_POF) {
        board.portf = (board.portf & ~mask) | (data & mask);
        return st;
    }
    if (port != PORT_POD)
        return TW_INVALID_PARAMETER;
    unsigned char d = (board.portd & ~mask) | (data & mask);
    if ((board.portd & 1) && !(d & 1))
        board.alarm = 0;
    board.portd = d;
    return st;
}

int TWXA_PortRead(void *h, int port, unsigned char *data)
{
    int st = check(h);
    if (st != TW_OK)
        return st;
    if (port == PORT_POD)
        *data = board.portd;
    else if (port == PORT_PIA)
        *data = 0xFF & ~(board.alarm ? 1 : 0) & ~(outputting(&board.t[0]) ? 2 : 0);
    else
        return TW_INVALID_PARAMETER;
    return st;
}
