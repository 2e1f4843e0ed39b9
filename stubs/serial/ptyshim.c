/*
 * LD_PRELOAD shim for the serial port stand-in: socat's pair of pseudo-terminals. Mono's SerialPort
 * sets the modem lines by ioctl, and a pty answers ENOTTY; this lets TIOCMGET, TIOCMSET, TIOCMBIS
 * and TIOCMBIC succeed on a terminal that has no modem lines (TIOCMGET reports none set) and hands
 * every other call on to the real ioctl.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int rc;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (real == NULL)
        real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    rc = real(fd, request, arg);
    if (rc == -1 && (errno == ENOTTY || errno == EINVAL) && isatty(fd)
        && (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg != NULL)
            *(int *)arg = 0;
        errno = 0;
        return 0;
    }
    return rc;
}
