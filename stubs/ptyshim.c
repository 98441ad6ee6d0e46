/* Stand-in shim for the serial module stand-in, not part of the program.
 * Mono's SerialPort sets DTR/RTS with the modem-control ioctls, which a pseudo-terminal refuses
 * with ENOTTY. Loaded with LD_PRELOAD, this answers success for TIOCMGET (no signals set),
 * TIOCMSET, TIOCMBIS and TIOCMBIC when the real ioctl fails with ENOTTY. A pseudo-terminal also
 * drops the parity-enable bit, and glibc's tcsetattr then fails with EINVAL; a serial line takes
 * parity, so that failure is answered with success. Every other call passes through unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>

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
