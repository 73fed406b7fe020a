/* Stand-in for the modem lines that a pseudo-terminal does not have. Mono's SerialPort sets DTR
   and RTS when it opens a port, and the kernel answers those requests on a pty with ENOTTY, so
   the open fails. Loaded with LD_PRELOAD, this answers the modem-line requests (TIOCMGET,
   TIOCMSET, TIOCMBIS, TIOCMBIC) with success, all lines off, wherever the kernel says ENOTTY. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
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
