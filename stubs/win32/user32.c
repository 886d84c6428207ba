/* Stand-in for Windows' user32 window calls that the VB files declare (mdiMain.vb: FindWindow,
 * SetForegroundWindow, ShowWindow; frmSplash.vb: SetForegroundWindow). The build makes it
 * libuser32.so beside eCompassTest.exe, where Mono finds it for `Lib "user32"` and
 * `Lib "user32.dll"`.
 * These calls do nothing to any window: FindWindow finds none and returns 0, and
 * SetForegroundWindow and ShowWindow leave the window as it is and return 1 (success).
 * So the splash is not forced to the front beyond what Windows Forms does itself, and when a
 * second copy finds the first running it ends without raising the first copy's window.
 */
#include <stdint.h>

int FindWindow(const char *lpClassName, const char *lpWindowName)
{
    return 0;
}

int SetForegroundWindow(intptr_t hWnd)
{
    return 1;
}

int ShowWindow(int hWnd, int nCmdShow)
{
    return 1;
}
