/* Stand-in for Windows' user32.dll under Mono: only the two calls FormMain makes.
   Built into libuser32.so beside NorneTo.exe, where Mono finds it for Lib "user32". */
int RegisterHotKey(void *hwnd, int id, unsigned int modifiers, unsigned int vk)
{
    return 1;
}

int UnregisterHotKey(void *hwnd, int id)
{
    return 1;
}
