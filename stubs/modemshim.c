/* Modem-signal shim for the WELTEZA stand-in's pseudo-terminal (not part of the program).
 * Mono's SerialPort asks a port's modem signals with TIOCMGET, which a pseudo-terminal refuses
 * with ENOTTY. Loaded with LD_PRELOAD, this answers TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC
 * for such a line as a plain port would, and leaves every other call alone. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

static int signals = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    int *arg = va_arg(ap, int *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int rc = real(fd, request, arg);
    if (rc == 0 || errno != ENOTTY)
        return rc;
    switch (request) {
    case TIOCMGET: *arg = signals; return 0;
    case TIOCMSET: signals = *arg; return 0;
    case TIOCMBIS: signals |= *arg; return 0;
    case TIOCMBIC: signals &= ~*arg; return 0;
    }
    return rc;
}
