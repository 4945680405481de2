/* Stand-in for the Windows timing calls that the program declares: kernel32's
 * QueryPerformanceCounter and QueryPerformanceFrequency, and winmm's timeGetTime. P/Invoke needs
 * a native entry point, so this one part can't be VB. Mono finds it through the dllmap entries
 * of src/App.config; src/PPHSeries.vbproj builds it with gcc. */
#include <stdint.h>
#include <time.h>

static int64_t micros(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return (int64_t)t.tv_sec * 1000000 + t.tv_nsec / 1000;
}

/* A monotonic count of microseconds, so the frequency is 1,000,000 per second. Both return a
 * 32-bit BOOL, as kernel32's do. */
int32_t QueryPerformanceCounter(int64_t *count) { *count = micros(); return 1; }
int32_t QueryPerformanceFrequency(int64_t *frequency) { *frequency = 1000000; return 1; }
/* Milliseconds from the same clock, in a 32-bit DWORD that wraps as winmm's does. */
uint32_t timeGetTime(void) { return (uint32_t)(micros() / 1000); }
