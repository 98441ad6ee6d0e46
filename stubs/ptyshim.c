/* Stand-in shim for the serial module stand-in, not part of the program.
 * Mono's SerialPort sets DTR/RTS with the modem-control ioctls, which a pseudo-terminal refuses
 * with ENOTTY. Loaded with LD_PRELOAD, this answers success for TIOCMGET (no signals set),
 * TIOCMSET, TIOCMBIS and TIOCMBIC when the real ioctl fails with ENOTTY. A pseudo-terminal also
 * drops the parity-enable bit, and glibc's tcsetattr then fails with EINVAL; a serial line takes
 * parity, so that failure is answered with success. A serial line drops what arrives while its
 * port is closed, but a pseudo-terminal keeps it; so opening a terminal device drops what waits
 * in its input queue (tcflush), as a port that was closed would. Every other call passes through
 * unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list args;
    void *arg;
    int result;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY) {
        switch (request) {
        case TIOCMGET:
            *(int *)arg = 0;
            return 0;
        case TIOCMSET:
        case TIOCMBIS:
        case TIOCMBIC:
            return 0;
        }
    }
    return result;
}

int tcsetattr(int fd, int actions, const struct termios *tio)
{
    static int (*real_tcsetattr)(int, int, const struct termios *);
    int result;

    if (!real_tcsetattr)
        real_tcsetattr = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    result = real_tcsetattr(fd, actions, tio);
    if (result == -1 && errno == EINVAL && (tio->c_cflag & PARENB))
        result = 0;
    return result;
}

int open(const char *path, int flags, ...)
{
    static int (*real_open)(const char *, int, ...);
    va_list args;
    mode_t mode = 0;
    int fd;

    if (flags & O_CREAT) {
        va_start(args, flags);
        mode = va_arg(args, mode_t);
        va_end(args);
    }
    if (!real_open)
        real_open = (int (*)(const char *, int, ...))dlsym(RTLD_NEXT, "open");
    fd = real_open(path, flags, mode);
    if (fd != -1 && isatty(fd))
        tcflush(fd, TCIFLUSH);
    return fd;
}
