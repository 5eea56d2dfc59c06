/*
 * Stand-in for Windows' winmm.dll, which is not to be had under Mono. The program declares
 * only timeGetTime from it (Form17.vb, Form84.vb: "Declare Function timeGetTime Lib
 * "winmm.dll" () As Long"), to time its demonstrations. Built as libwinmm.so beside part.exe,
 * where Mono looks for "winmm.dll". Returns milliseconds from a monotonic clock as a 64-bit
 * value, since the Declare says As Long.
 */
#include <stdint.h>
#include <time.h>

int64_t timeGetTime(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return (int64_t)t.tv_sec * 1000 + t.tv_nsec / 1000000;
}
