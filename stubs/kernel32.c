/* Stand-in for the three kernel32.dll calls the program declares (MOD_Communication.vb,
 * MOD_Timer.vb): Sleep, QueryPerformanceCounter and QueryPerformanceFrequency, on Linux clocks.
 * Built as libkernel32.so and mapped for Mono in src/App.config. */
#include <stdint.h>
#include <time.h>
#include <unistd.h>

int Sleep(int milliseconds)
{
    if (milliseconds > 0)
        usleep((useconds_t)milliseconds * 1000);
    return 0;
}

/* The counter runs in nanoseconds, so the frequency is 10^9 ticks a second. */
int QueryPerformanceFrequency(int64_t *frequency)
{
    *frequency = 1000000000LL;
    return 1;
}

int QueryPerformanceCounter(int64_t *counter)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    *counter = (int64_t)now.tv_sec * 1000000000LL + now.tv_nsec;
    return 1;
}
