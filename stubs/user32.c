/* Stand-in for the Windows DLL user32, which is not to be had off Windows. Built as
   libuser32.so beside the program so that Mono finds the two functions the program calls:
   SetFocus (frmKeyboard) and SendMessage (frmMain's cue banner of the note box). Neither has
   a window system to talk to here, so both do nothing and answer 0. */
#include <stdint.h>

intptr_t SetFocus(intptr_t hwnd)
{
    (void)hwnd;
    return 0;
}

intptr_t SendMessage(intptr_t hwnd, int msg, intptr_t wparam, const void *lparam)
{
    (void)hwnd; (void)msg; (void)wparam; (void)lparam;
    return 0;
}
