/*
 * Stand-in for the three calls that TheMediaMan makes to Windows' user32.dll, which is not to be
 * had off Windows: the window manager is a host, so this only keeps what the program sets. It
 * holds each window's extended style (SetWindowLong stores it and returns the one before;
 * GetWindowLong returns the stored one, 0 for a window it has not seen) and takes the alpha of
 * SetLayeredWindowAttributes. The program's App.config maps user32.dll to this library.
 */
#include <stdint.h>

#define WINDOWS 256

static struct { intptr_t hwnd; int32_t exstyle; uint8_t alpha; } windows[WINDOWS];
static int count;

static int find(intptr_t hwnd, int add)
{
    for (int i = 0; i < count; i++)
        if (windows[i].hwnd == hwnd)
            return i;
    if (!add)
        return -1;
    int i = count < WINDOWS ? count++ : WINDOWS - 1;
    windows[i].hwnd = hwnd;
    windows[i].exstyle = 0;
    windows[i].alpha = 255;
    return i;
}

int32_t GetWindowLong(intptr_t hwnd, int32_t index)
{
    int i = find(hwnd, 0);
    return i < 0 ? 0 : windows[i].exstyle;
}

int32_t SetWindowLong(intptr_t hwnd, int32_t index, int32_t value)
{
    int i = find(hwnd, 1);
    int32_t before = windows[i].exstyle;
    windows[i].exstyle = value;
    return before;
}

int32_t SetLayeredWindowAttributes(intptr_t hwnd, int32_t key, uint8_t alpha, int32_t flags)
{
    windows[find(hwnd, 1)].alpha = alpha;
    return 1;
}
