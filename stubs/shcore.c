/* Stand-in for Windows' shcore.dll: reports the DPI awareness it is asked to set. */
#include <stdio.h>

int SetProcessDpiAwareness(int Value)
{
    fprintf(stderr, "SetProcessDpiAwareness(%d)\n", Value);
    return 0;
}
