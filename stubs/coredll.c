/* Stand-in for Windows Mobile's coredll.dll (built as libcoredll.so, which Mono's Declare and
 * DllImport of "coredll.dll" find): each call prints its name and arguments on one line and
 * returns what the real call returns on success. There is no desktop window here, so
 * GetDesktopWindow hands out one fixed, non-zero handle. */
#include <stdint.h>
#include <stdio.h>

int GetDesktopWindow(void)
{
    printf("GetDesktopWindow\n");
    fflush(stdout);
    return 1;
}

intptr_t SendMessage(intptr_t hWnd, int Msg, int wParam, int lParam)
{
    printf("SendMessage %ld %d %d %d\n", (long)hWnd, Msg, wParam, lParam);
    fflush(stdout);
    return 0;
}

int ShowWindow(intptr_t hWnd, int nCmdShow)
{
    printf("ShowWindow %ld %d\n", (long)hWnd, nCmdShow);
    fflush(stdout);
    return 1;
}
