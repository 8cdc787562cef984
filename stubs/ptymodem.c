/*
 * Stand-in for the modem-control lines (DTR, RTS) of a real serial port, which the virtual serial
 * pair that socat makes lacks: a pseudo-terminal answers their ioctls with ENOTTY, and Mono's
 * SerialPort.Open then fails. Preloaded into the program (LD_PRELOAD) by the README's start and
 * test commands, it answers those ioctls on a pseudo-terminal as a port with its lines low would;
 * every other ioctl, and any on a real port, goes to the C library as it is.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stddef.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int result;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (real_ioctl == NULL)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
