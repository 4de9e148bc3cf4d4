/* Stands in for user32's SetTimer/KillTimer, which the add-in (ESClient10's ModESClient) declares for its timed formulas and
   saves; Mono's own user32 (libMonoSupportW) has neither. A timer is a thread that calls its procedure every uElapse
   milliseconds (at least 10, as Windows' USER_TIMER_MINIMUM) until KillTimer ends it; with no window (hWnd 0)
   SetTimer gives the timer a new id. It stands in too for user32's SetForegroundWindow, which the client (FenvaVex's
   NativeMethods) calls to give its own window the focus back after a dialog's job (frmRun_DataPrint, BaseDialogForm:
   the process's main window) or to bring a window forward: there is no window manager here to raise a window, and
   the caller is the foreground process, for which Windows grants the call, so it reports success. */
#include <pthread.h>
#include <stdint.h>
#include <stdlib.h>
#include <unistd.h>

typedef void (*TIMERPROC)(int32_t hwnd, int32_t msg, int32_t id, int32_t time);
struct timer { int32_t id, ms; TIMERPROC proc; };

#define MAX_TIMERS 64
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static int32_t next_id = 1, live[MAX_TIMERS];

static int alive(int32_t id)
{
    int i, r = 0;
    pthread_mutex_lock(&lock);
    for (i = 0; i < MAX_TIMERS; i++) if (live[i] == id) r = 1;
    pthread_mutex_unlock(&lock);
    return r;
}

static void *run(void *p)
{
    struct timer t = *(struct timer *)p;
    free(p);
    for (;;)
    {
        usleep((useconds_t)t.ms * 1000);
        if (!alive(t.id)) break;
        t.proc(0, 0x113 /* WM_TIMER */, t.id, 0);
    }
    return 0;
}

int32_t KillTimer(int32_t hwnd, int32_t id)
{
    int i, r = 0;
    pthread_mutex_lock(&lock);
    for (i = 0; i < MAX_TIMERS; i++) if (live[i] == id) { live[i] = 0; r = 1; }
    pthread_mutex_unlock(&lock);
    return r;
}

int32_t SetTimer(int32_t hwnd, int32_t id, int32_t ms, TIMERPROC proc)
{
    int i;
    pthread_t th;
    struct timer *t = malloc(sizeof *t);
    pthread_mutex_lock(&lock);
    for (i = 0; i < MAX_TIMERS && live[i]; i++) ;
    if (i == MAX_TIMERS || t == 0) { pthread_mutex_unlock(&lock); free(t); return 0; }
    t->id = live[i] = next_id++;
    t->ms = ms < 10 ? 10 : ms;
    t->proc = proc;
    id = t->id;
    pthread_mutex_unlock(&lock);
    if (pthread_create(&th, 0, run, t) != 0) { KillTimer(hwnd, id); free(t); return 0; }
    pthread_detach(th);
    return id;
}

int32_t SetForegroundWindow(void *hwnd)
{
    return 1;
}
