/* Stand-in for the four user32.dll calls of src/main.vb and src/Module1.vb, built as
   libuser32.so for Mono. It moves no window and draws nothing: PrintWindow reports failure and
   leaves the bitmap blank; IsIconic says not minimized; the others report success. */
int PrintWindow(void *hWnd, void *hDC, int nFlags) { return 0; }
int IsIconic(void *hWnd) { return 0; }
int ShowWindowAsync(void *hWnd, int nCmdShow) { return 1; }
int SetForegroundWindow(void *hWnd) { return 1; }
