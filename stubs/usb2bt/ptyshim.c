/* Stand-in support for the USB2BT adapter stand-in (stubs/usb2bt), not part of the program.
 * Mono's SerialPort reads and sets the modem signals (TIOCMGET/TIOCMSET) when it opens a port,
 * and a pseudo-terminal answers those with ENOTTY. Put in LD_PRELOAD, this lets them succeed on
 * such a port, so that the program can open the stand-in's pty. Every other ioctl is untouched. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, request, arg);
    if (r < 0 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = TIOCM_DSR | TIOCM_CTS | TIOCM_CAR;
        return 0;
    }
    return r;
}
