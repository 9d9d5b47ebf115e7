/*
 * Stand-in for the modem-control lines of the caller-ID box's serial port, when a pseudo-terminal
 * (socat) stands in for the box. Mono's SerialPort.Open sets DTR and RTS (TIOCMGET/TIOCMSET), and a
 * pty, which has no such lines, refuses them (ENOTTY), so Open fails. Preloaded into mono
 * (LD_PRELOAD=libptymodem.so), this ioctl lets those requests succeed on a device that has no
 * lines, with all lines off; every other request goes to the C library's ioctl unchanged.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*next)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int rc;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!next)
        next = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    rc = next(fd, request, arg);
    if (rc == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return rc;
}
