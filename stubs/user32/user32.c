/* Stands in for user32.dll's FindWindow, which the add-in (009's NativeMethods) calls to find Excel's
 * main window by its window class (XLMAIN) and caption. Under X11 no window has a Windows window
 * class, so no window is found: 0, as user32 answers when there is none.
 * Built as libuser32.so beside ESClient10.dll; ESClient10.dll.config maps "user32.dll" to it. */
void *FindWindow(const void *lpClassName, const void *lpWindowName)
{
    (void)lpClassName;
    (void)lpWindowName;
    return 0;
}
