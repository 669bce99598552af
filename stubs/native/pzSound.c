/* Stand-in for the Windows pzSound.dll (src/pzSound.vb), built as libpzSound.so for Mono.
   It plays no sound. It keeps Create's buffers, each with a loaded file, a playing state and a
   volume (-10000..0). LoadWave fails (-1) when the file does not exist ('\' is read as '/').
   A play lasts one nominal second; a looped one (nLoop != 0) until Stop.
   If PZSOUND_LOG names a file, each LoadWave and Play appends a line to it:
   call, buffer, file or nLoop, result. */
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <time.h>
#include <unistd.h>

typedef struct { int loaded, loop, vol; double end; } Buf;
static Buf *b;
static int n;

static double now(void) { struct timespec t; clock_gettime(CLOCK_MONOTONIC, &t); return t.tv_sec + t.tv_nsec / 1e9; }
static Buf *at(int i) { return b && i >= 0 && i < n ? &b[i] : NULL; }
static void lg(const char *fmt, ...)
{
    const char *f = getenv("PZSOUND_LOG");
    FILE *o = f && *f ? fopen(f, "a") : NULL;
    va_list a;
    if (!o) return;
    va_start(a, fmt); vfprintf(o, fmt, a); va_end(a);
    fclose(o);
}

int pzSound_Create(void *hWnd, int num)
{
    free(b);
    n = num > 0 ? num : 0;
    b = calloc(n + 1, sizeof *b);
    return b ? 0 : -1;
}
int pzSound_Destroy(void) { free(b); b = NULL; n = 0; return 0; }
int pzSound_LoadWave(const char *path, int i)
{
    char p[4096], *c;
    Buf *x = at(i);
    int r;
    snprintf(p, sizeof p, "%s", path ? path : "");
    for (c = p; *c; c++) if (*c == '\\') *c = '/';
    r = x && access(p, R_OK) == 0 ? 0 : -1;
    if (x) { x->loaded = !r; x->end = 0; }
    lg("LoadWave %d %s %d\n", i, p, r);
    return r;
}
int pzSound_Play(int i, int nLoop)
{
    Buf *x = at(i);
    int r = x && x->loaded ? 0 : -1;
    if (!r) { x->loop = nLoop != 0; x->end = now() + 1; }
    lg("Play %d %d %d\n", i, nLoop, r);
    return r;
}
int pzSound_IsPlaying(int i) { Buf *x = at(i); return !x ? -1 : x->end > 0 && (x->loop || now() < x->end); }
int pzSound_Stop(int i) { Buf *x = at(i); if (!x) return -1; x->end = 0; return 0; }
int pzSound_SetVolume(int i, int v) { Buf *x = at(i); if (!x || v < -10000 || v > 0) return -1; x->vol = v; return 0; }
int pzSound_GetVolume(int i, int *v) { Buf *x = at(i); if (!x) return -1; *v = x->vol; return 0; }
