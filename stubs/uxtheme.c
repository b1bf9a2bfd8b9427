/* Stand-in for Windows' uxtheme.dll, built as libuxtheme.so beside WelreRo.exe so that Mono finds
   it. SetWindowTheme only changes how a control is drawn on Windows; there is no theme to apply
   here, so it accepts the call and reports success (S_OK). */
int SetWindowTheme(void *hwnd, const void *subAppName, const void *subIdList)
{
    (void)hwnd; (void)subAppName; (void)subIdList;
    return 0;
}
