/* Stand-in for the Windows CE device's coredll.dll: the few entry points the library calls,
   for Linux. Built by the library's project with gcc and mapped by RENBEBEX.Classes.dll.config. */
#include <string.h>
#include <time.h>
#include <sys/utsname.h>

#define SPI_GETOEMINFO 258

/* No soft input panel on this machine: showing or hiding it succeeds and changes nothing. */
int SipShowIM(int dwFlag) { return 1; }

/* SPI_GETOEMINFO: the machine's name in place of the device maker's. */
int SystemParametersInfo(int flag, int size, char *buf, int winIni)
{
    struct utsname u;
    if (flag != SPI_GETOEMINFO || buf == 0 || size <= 0 || uname(&u) != 0) return 0;
    strncpy(buf, u.sysname, size - 1);
    buf[size - 1] = 0;
    return 1;
}

/* Element 0 is the processor architecture: 0 Intel, 5 ARM. */
void GetSystemInfo(int *info)
{
#if defined(__arm__) || defined(__aarch64__)
    info[0] = 5;
#else
    info[0] = 0;
#endif
}

int QueryPerformanceFrequency(long long *freq) { *freq = 1000000000LL; return 1; }

int QueryPerformanceCounter(long long *count)
{
    struct timespec ts;
    if (clock_gettime(CLOCK_MONOTONIC, &ts) != 0) return 0;
    *count = (long long)ts.tv_sec * 1000000000LL + ts.tv_nsec;
    return 1;
}
