/* Stand-in for a serial port's modem lines, for the servo board stand-in (board.sh): a
 * pseudo-terminal has no DTR, RTS or other modem lines, so the kernel answers ENOTTY to the
 * calls that Mono's SerialPort makes on them when it opens the port. Loaded with LD_PRELOAD,
 * this answers just TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC with success where the kernel
 * answers ENOTTY, TIOCMGET with no line set, and passes every other call on unchanged.
 * A real board on a real serial port needs none of it. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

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
    if (result == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
