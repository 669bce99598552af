/* Stand-in for the Windows pzMixer.dll (src/pzMixer.vb), built as libpzMixer.so for Mono.
   It touches no mixer: it keeps one master volume (0..65535, full at start) in memory. */
#include <stdint.h>

static int64_t vol = 65535;

int pzMixer_Open(void *hWnd, int64_t fdwOpen) { return 0; }
int pzMixer_Close(void) { return 0; }
int pzMixer_GetVolume(int64_t *v) { *v = vol; return 0; }
int pzMixer_SetVolume(int64_t v) { vol = v; return 0; }
