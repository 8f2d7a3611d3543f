/* Stand-in for Windows' kernel32: only Sleep(ms), which both programs declare. */
#include <time.h>

void Sleep(unsigned int ms)
{
    struct timespec t = { ms / 1000, (long)(ms % 1000) * 1000000L };
    while (nanosleep(&t, &t) != 0) {}
}
