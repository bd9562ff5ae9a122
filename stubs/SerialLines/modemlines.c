/* STAND-IN for a serial port's modem-control lines (DTR, RTS, ...). A pty pair made by socat has none,
 * so the kernel answers ENOTTY, and Mono's SerialPort, which sets DTR and RTS as it opens a port, fails
 * there. Preloaded (LD_PRELOAD=stubs/SerialLines/modemlines.so), this keeps the lines' state itself
 * whenever the kernel answers so; every other ioctl goes through unchanged.
 * Build: gcc -shared -fPIC -o modemlines.so modemlines.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

static int lines;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*next_ioctl)(int, unsigned long, ...);
    va_list args;
    va_start(args, request);
    int *bits = va_arg(args, int *);
    va_end(args);
    if (!next_ioctl)
        next_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int rc = next_ioctl(fd, request, bits);
    if (rc != -1 || errno != ENOTTY)
        return rc;
    switch (request) {
    case TIOCMGET: *bits = lines; return 0;
    case TIOCMSET: lines = *bits; return 0;
    case TIOCMBIS: lines |= *bits; return 0;
    case TIOCMBIC: lines &= ~*bits; return 0;
    }
    return rc;
}
