/*
 * Stand-in for Windows' winmm.dll, which is not to be had under Mono. The program declares
 * only timeGetTime from it (Form17.vb, Form84.vb: "Declare Function timeGetTime Lib
 * "winmm.dll" () As UInteger"), to time its demonstrations. Built as libwinmm.so beside
 * part.exe, where Mono looks for "winmm.dll". Returns milliseconds from a monotonic clock as a
 * 32-bit value that wraps like Windows' DWORD, since the Declare says As UInteger.
 */
#include <stdint.h>
#include <time.h>

uint32_t timeGetTime(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return (uint32_t)((int64_t)t.tv_sec * 1000 + t.tv_nsec / 1000000);
}
