/* Stand-in for the user32.dll entry points the program calls (Mod_RTBEdit, RecitalRTB).
 * Mono cannot take these window system calls on X11: each answers as Windows does when
 * nothing moves, so the code around them runs on. Mono loads it as libuser32.so. */
#include <stdint.h>

intptr_t SendMessage(void *hwnd, unsigned int msg, intptr_t wparam, intptr_t lparam)
{
    return 0;
}

int GetScrollPos(void *hwnd, int bar)
{
    return 0;
}

int SetScrollPos(void *hwnd, int bar, int pos, int redraw)
{
    return 0;
}
