/*
 * Stand-in for the modem-control lines (DTR, RTS) of a real serial port, which the virtual serial
 * pair that socat makes lacks: a pseudo-terminal answers their ioctls with ENOTTY, and Mono's
 * SerialPort.Open then fails. Preloaded into the program (LD_PRELOAD) by the README's start and
 * test commands, it answers those ioctls on a pseudo-terminal as a port with its lines low would.
 * A pseudo-terminal also keeps 8 data bits and no parity whatever it is given, and the C library's
 * tcsetattr then answers EINVAL though the change was made; on a pseudo-terminal that fails only
 * so, tcsetattr succeeds as on a real port. Every other call, and any on a real port, goes to the
 * C library as it is.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stddef.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <termios.h>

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

int tcsetattr(int fd, int action, const struct termios *termios_p)
{
    static int (*real_tcsetattr)(int, int, const struct termios *);
    struct termios now;
    struct stat st;

    if (real_tcsetattr == NULL)
        real_tcsetattr = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    if (real_tcsetattr(fd, action, termios_p) == 0)
        return 0;
    /* majors 136 to 143: the terminal side (/dev/pts/n) of a pseudo-terminal, which socat links to */
    if (errno == EINVAL && fstat(fd, &st) == 0 && S_ISCHR(st.st_mode) &&
        major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143 && tcgetattr(fd, &now) == 0 &&
        ((now.c_cflag ^ termios_p->c_cflag) & ~(CSIZE | PARENB | CREAD)) == 0)
        return 0;
    return -1;
}
