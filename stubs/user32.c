/* Plain stand-in for the user32 keyboard-hook functions that the Keyboard module declares
 * (SetWindowsHookExA, UnhookWindowsHookEx, CallNextHookEx, GetAsyncKeyState). There is no
 * Windows keyboard here: it hands out a hook handle, reports no key down and sends no events. */
void *SetWindowsHookExA(int id, void *proc, void *mod, int thread) { return (void *)1; }
int UnhookWindowsHookEx(void *hook) { return 1; }
int CallNextHookEx(void *hook, int code, int wparam, void *lparam) { return 0; }
short GetAsyncKeyState(int key) { return 0; }
