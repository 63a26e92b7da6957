/* Stand-in for the modem-control lines of a real serial port: Linux pseudo-terminals refuse the
 * modem-control ioctls, so Mono's SerialPort.Open fails on them ("Inappropriate ioctl for device").
 * Loaded with LD_PRELOAD, this library lets TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC succeed on a pty
 * and keeps the line state per descriptor (DSR, CTS and CD read as set). */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>

static int lines[1024];

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl) real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int ret = real_ioctl(fd, request, arg);
    if (ret == 0 || errno != ENOTTY || fd < 0 || fd >= 1024 || arg == 0) return ret;
    if (request != TIOCMGET && request != TIOCMSET && request != TIOCMBIS && request != TIOCMBIC) return ret;
    struct termios t;
    if (tcgetattr(fd, &t) != 0) return ret;   /* not a terminal at all */
    int *bits = (int *)arg;
    switch (request) {
    case TIOCMGET: *bits = lines[fd] | TIOCM_DSR | TIOCM_CTS | TIOCM_CD; break;
    case TIOCMSET: lines[fd] = *bits; break;
    case TIOCMBIS: lines[fd] |= *bits; break;
    case TIOCMBIC: lines[fd] &= ~*bits; break;
    }
    errno = 0;
    return 0;
}
