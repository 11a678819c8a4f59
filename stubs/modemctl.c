/*
 * Stand-in for the modem-control lines (DTR, RTS, ...) that a pseudo-terminal lacks. Mono's
 * SerialPort.Open() always sets them, and Linux answers ENOTTY for these ioctls on a pty, so
 * opening the port that stubs/unit makes would fail. Loaded with LD_PRELOAD, this ioctl passes
 * every call through and, only where the real call fails with ENOTTY for TIOCMGET, TIOCMBIS,
 * TIOCMBIC or TIOCMSET, keeps the bits itself and returns 0.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

static int lines;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    int *arg = va_arg(ap, int *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int result = real_ioctl(fd, request, arg);
    if (result != -1 || errno != ENOTTY)
        return result;
    switch (request) {
    case TIOCMGET: *arg = lines; return 0;
    case TIOCMBIS: lines |= *arg; return 0;
    case TIOCMBIC: lines &= ~*arg; return 0;
    case TIOCMSET: lines = *arg; return 0;
    }
    return result;
}
