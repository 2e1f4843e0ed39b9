/*
 * Stand-in for kernel32's SetLocalTime, which _cGlobal._timeSet calls through DllImport("kernel32").
 * Built as libkernel32.so and found by Mono on LD_LIBRARY_PATH. It does not set this machine's
 * clock: when the SYSTEMTIME fields make a real date and time it writes that time to the file
 * that SETLOCALTIME_FILE names and returns nonzero; else it returns 0.
 */
#include <stdio.h>
#include <stdlib.h>

typedef struct {
    unsigned short year, month, dayOfWeek, day, hour, minute, second, milliseconds;
} SYSTEMTIME;

static int daysInMonth(int year, int month)
{
    static const int days[] = {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31};
    int leap = (year % 4 == 0 && year % 100 != 0) || year % 400 == 0;
    return month == 2 && leap ? 29 : days[month - 1];
}

int SetLocalTime(const SYSTEMTIME *t)
{
    const char *path = getenv("SETLOCALTIME_FILE");
    FILE *f;

    if (t == NULL || t->year < 1601 || t->year > 30827 || t->month < 1 || t->month > 12
        || t->day < 1 || t->day > daysInMonth(t->year, t->month) || t->hour > 23
        || t->minute > 59 || t->second > 59 || t->milliseconds > 999)
        return 0;
    if (path != NULL && (f = fopen(path, "w")) != NULL) {
        fprintf(f, "%04u-%02u-%02u %02u:%02u:%02u.%03u\n", t->year, t->month, t->day,
                t->hour, t->minute, t->second, t->milliseconds);
        fclose(f);
    }
    return 1;
}
