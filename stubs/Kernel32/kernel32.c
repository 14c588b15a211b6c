/* Stand-in for the two Kernel32 calls of classRadHound.Stopwatch, which only Windows has:
   a monotonic counter in nanoseconds and its frequency. Built into libKernel32.so off Windows. */
#include <stdint.h>
#include <time.h>

short QueryPerformanceCounter(int64_t *count)
{
    struct timespec now;
    if (clock_gettime(CLOCK_MONOTONIC, &now) != 0)
        return 0;
    *count = (int64_t)now.tv_sec * 1000000000 + now.tv_nsec;
    return 1;
}

short QueryPerformanceFrequency(int64_t *frequency)
{
    *frequency = 1000000000;
    return 1;
}
