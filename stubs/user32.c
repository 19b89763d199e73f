/* Plain stand-in for the user32 keyboard-hook functions that the Keyboard module declares
 * (SetWindowsHookExA, UnhookWindowsHookEx, CallNextHookEx, GetAsyncKeyState). There is no
 * Windows keyboard here: it hands out a hook handle and sends no events. As on Windows, the key
 * state that GetAsyncKeyState reports changes only once a key event has been handed down the
 * hook chain (CallNextHookEx with WM_KEYDOWN/WM_SYSKEYDOWN or WM_KEYUP/WM_SYSKEYUP). */
static short keys[256];
void *SetWindowsHookExA(int id, void *proc, void *mod, int thread) { return (void *)1; }
int UnhookWindowsHookEx(void *hook) { return 1; }
int CallNextHookEx(void *hook, int code, int wparam, int *lparam) {
    if (code == 0 && lparam && lparam[0] >= 0 && lparam[0] < 256) {
        if (wparam == 256 || wparam == 260) keys[lparam[0]] = (short)0x8000;
        if (wparam == 257 || wparam == 261) keys[lparam[0]] = 0;
    }
    return 0;
}
short GetAsyncKeyState(int key) { return key >= 0 && key < 256 ? keys[key] : 0; }
