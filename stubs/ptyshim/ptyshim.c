/*
 * ptyshim: a stand-in for a serial driver on a pseudo-terminal, for runs and tests without a
 * serial port (it is no part of the program). Mono's SerialPort.Open sets DTR and RTS through the
 * modem-line ioctls, which a pseudo-terminal refuses ("Inappropriate ioctl for device"). Loaded by
 * LD_PRELOAD, this library lets exactly those calls pass on a terminal that has no modem lines
 * (TIOCMGET reads no lines set); every other call goes to the C library unchanged.
 *
 *   gcc -shared -fPIC -o /tmp/ptyshim.so stubs/ptyshim/ptyshim.c -ldl
 *   LD_PRELOAD=/tmp/ptyshim.so mono ...
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*next)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (next == NULL)
        next = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int rc = next(fd, request, arg);
    if (rc == -1 && errno == ENOTTY && isatty(fd) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        rc = 0;
    }
    return rc;
}
