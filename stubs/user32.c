/* Stand-in for the four functions of Windows' user32.dll that CFunctions.Stabilize and
 * DeStabilize call. Windows DLLs cannot be had under Mono, so this small library keeps a
 * scroll position per window and bar, remembers the locked window and accepts posted
 * messages, which lets the editor's code run. It draws and scrolls nothing. */
#include <stdint.h>

#define SLOTS 64

static intptr_t windows[SLOTS];
static int positions[SLOTS][2];
static intptr_t locked;

static int slot(intptr_t hwnd)
{
    int i;
    for (i = 0; i < SLOTS; i++)
        if (windows[i] == hwnd)
            return i;
    for (i = 0; i < SLOTS; i++)
        if (windows[i] == 0) {
            windows[i] = hwnd;
            return i;
        }
    return 0;
}

int LockWindowUpdate(intptr_t hwnd)
{
    /* Only one window can be locked at a time; a second lock fails as on Windows. */
    if (hwnd != 0 && locked != 0 && locked != hwnd)
        return 0;
    locked = hwnd;
    return 1;
}

int GetScrollPos(intptr_t hwnd, int bar)
{
    return positions[slot(hwnd)][bar & 1];
}

int SetScrollPos(intptr_t hwnd, int bar, int pos, int redraw)
{
    int s = slot(hwnd), old = positions[s][bar & 1];
    (void)redraw;
    positions[s][bar & 1] = pos;
    return old;
}

int PostMessageA(intptr_t hwnd, int msg, int wparam, int lparam)
{
    (void)msg; (void)wparam; (void)lparam;
    return hwnd != 0;
}
