/* Stand-in for the Windows user32.dll calls that the program makes (Form1, NativeMethods,
 * ModuleSyncTextbox1n6), so that they run under Mono, mapped by the dllmap in src/App.config.
 * It draws nothing: SetScrollPos records the position per window handle and bar and returns the
 * previous one, GetScrollPos returns the recorded one, GetDlgItem and SendMessage answer 0. */
#include <stdint.h>

#define MAX_BARS 256

static struct { intptr_t hwnd; int bar; int pos; } bars[MAX_BARS];
static int used;

static int find(intptr_t hwnd, int bar, int add)
{
    for (int i = 0; i < used; i++)
        if (bars[i].hwnd == hwnd && bars[i].bar == bar)
            return i;
    if (!add)
        return -1;
    int i = used < MAX_BARS ? used++ : MAX_BARS - 1;
    bars[i].hwnd = hwnd;
    bars[i].bar = bar;
    bars[i].pos = 0;
    return i;
}

int GetScrollPos(intptr_t hwnd, int bar)
{
    int i = find(hwnd, bar, 0);
    return i < 0 ? 0 : bars[i].pos;
}

int SetScrollPos(intptr_t hwnd, int bar, int pos, int redraw)
{
    (void)redraw;
    int i = find(hwnd, bar, 1);
    int previous = bars[i].pos;
    bars[i].pos = pos;
    return previous;
}

intptr_t GetDlgItem(intptr_t dialog, int id)
{
    (void)dialog; (void)id;
    return 0;
}

intptr_t SendMessage(intptr_t hwnd, int msg, intptr_t wparam, intptr_t lparam)
{
    (void)hwnd; (void)msg; (void)wparam; (void)lparam;
    return 0;
}
