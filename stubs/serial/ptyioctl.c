/* Stand-in for the modem lines of a real serial port. A pseudo-terminal has no DTR, RTS, CTS or
 * DSR, so it refuses the ioctl requests TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC that Mono's
 * SerialPort.Open makes. Preloaded (LD_PRELOAD), this library answers those four for a terminal
 * that refuses them, keeping the bits it is given, and passes every other call on to the C library. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int lines[4096];

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list args;
    va_start(args, request);
    void *arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    int result = real_ioctl(fd, request, arg);
    if (result == 0 || errno != ENOTTY || fd < 0 || fd >= 4096 || !isatty(fd))
        return result;
    int *bits = arg;
    switch (request) {
    case TIOCMGET: *bits = lines[fd]; return 0;
    case TIOCMSET: lines[fd] = *bits; return 0;
    case TIOCMBIS: lines[fd] |= *bits; return 0;
    case TIOCMBIC: lines[fd] &= ~*bits; return 0;
    }
    return result;
}
