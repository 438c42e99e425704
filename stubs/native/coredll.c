/* Stand-in for Windows CE's coredll.dll: the calls that reach the device print what they were
   asked (to stdout, or appended to the file in OBMENO_LOG); GetSystemTime fills the real UTC time. */
#include <stdio.h>
#include <stdlib.h>
#include <stdarg.h>
#include <time.h>

static void say(const char *format, ...)
{
    const char *name = getenv("OBMENO_LOG");
    FILE *out = name && *name ? fopen(name, "a") : stdout;
    va_list args;
    if (!out) return;
    va_start(args, format);
    vfprintf(out, format, args);
    va_end(args);
    fputc('\n', out);
    if (out == stdout) fflush(out); else fclose(out);
}

typedef struct { short year, month, dayofweek, day, hour, minute, second, ms; } SYSTEMTIME;

int CreateProcess(const char *image, const char *cmdline, void *pa, void *ta, int inherit,
                  int flags, void *env, void *dir, void *si, int *pi)
{
    say("browser: %s %s", image, cmdline);
    return 1;
}

int PlaySoundW(const char *name, int module, int flags)
{
    say("sound: %s", name);
    return 1;
}

void GetSystemTime(SYSTEMTIME *st)
{
    time_t now = time(NULL);
    struct tm *t = gmtime(&now);
    st->year = t->tm_year + 1900; st->month = t->tm_mon + 1; st->dayofweek = t->tm_wday;
    st->day = t->tm_mday; st->hour = t->tm_hour; st->minute = t->tm_min; st->second = t->tm_sec;
    st->ms = 0;
}

int SetSystemTime(const SYSTEMTIME *st)
{
    say("set system time: %d-%d-%d %d:%d:%d UTC", st->year, st->month, st->day, st->hour,
        st->minute, st->second);
    return 1;
}

int KernelIoControl(int code, void *in, int insize, void *out, int outsize, int *returned)
{
    say("reset requested: ioctl 0x%08X", code);
    return 1;
}
