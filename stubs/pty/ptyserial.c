/* STAND-IN for a serial port's modem lines on a pseudo-terminal. Mono's SerialPort.Open asks
 * the modem lines with TIOCMGET and TIOCMSET, which Linux refuses on a pty with ENOTTY. Loaded
 * with LD_PRELOAD, this answers those two with success (no lines raised), so the program can
 * open the station stand-in's pty as its COM port. Every other ioctl goes on unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int r;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    r = real_ioctl(fd, request, arg);
    if (r == -1 && errno == ENOTTY && (request == TIOCMGET || request == TIOCMSET)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return r;
}
