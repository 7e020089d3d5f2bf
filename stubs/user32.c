/* Stand-in for the Windows desktop's user32.dll (built as libuser32.so, which Mono's DllImport
 * of "user32.dll" finds): SystemParametersInfo prints its four arguments on one line and
 * reports success, as the real call does when it sets the wallpaper. */
#include <stdio.h>

int SystemParametersInfo(unsigned int uiAction, unsigned int uiParam, const char *pvParam,
                         unsigned int fWinIni)
{
    printf("SystemParametersInfo %u %u %s %u\n", uiAction, uiParam, pvParam ? pvParam : "(null)",
           fWinIni);
    fflush(stdout);
    return 1;
}
