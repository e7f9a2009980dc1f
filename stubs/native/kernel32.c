/* Stand-in for the kernel32 functions that the programs call: GetTickCount, Sleep and
   GetLastError (SetLastError is what the other stand-ins report their errors through). */
#include <time.h>
#include <unistd.h>

static int last_error;

unsigned int GetTickCount(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return (unsigned int)(t.tv_sec * 1000u + t.tv_nsec / 1000000);
}

void Sleep(unsigned int ms)
{
    usleep(ms * 1000u);
}

int GetLastError(void)
{
    return last_error;
}

void SetLastError(int code)
{
    last_error = code;
}
