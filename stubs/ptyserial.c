/* Shim for running the program and the controller stand-in on pseudo-terminals.
 * Mono's SerialPort.Open sets the modem lines (DTR/RTS) through ioctls that a pty
 * refuses with ENOTTY. Loaded with LD_PRELOAD, this answers those four ioctls
 * (TIOCMGET, TIOCMSET, TIOCMBIS, TIOCMBIC) with success when the real call fails
 * with ENOTTY (TIOCMGET reports no line set); every other call is passed on as is.
 * Build: gcc -shared -fPIC -o ptyserial.so ptyserial.c -ldl */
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
    int rc;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);

    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");

    rc = real_ioctl(fd, request, arg);
    if (rc == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        return 0;
    }
    return rc;
}
