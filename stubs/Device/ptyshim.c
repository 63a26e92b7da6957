/* Stand-in for the modem-control lines of a real serial port: Linux pseudo-terminals refuse the
 * modem-control ioctls, so Mono's SerialPort.Open fails on them ("Inappropriate ioctl for device").
 * Loaded with LD_PRELOAD, this library lets TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC succeed on a pty
 * and keeps the line state per descriptor (DSR, CTS and CD read as set).
 * It also lets SerialPort.ReadExisting return at once when nothing has arrived, as it does on
 * Windows: Mono's waits for the port's read timeout (infinite by default) before it reads. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <poll.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>

static int lines[1024];
static char serial[1024];   /* descriptors whose modem lines were set: serial ports */

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl) real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int ret = real_ioctl(fd, request, arg);
    if (request != TIOCMGET && request != TIOCMSET && request != TIOCMBIS && request != TIOCMBIC) return ret;
    if (fd >= 0 && fd < 1024) serial[fd] = 1;
    if (ret == 0 || errno != ENOTTY || fd < 0 || fd >= 1024 || arg == 0) return ret;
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

int close(int fd)
{
    static int (*real_close)(int);
    if (!real_close) real_close = (int (*)(int))dlsym(RTLD_NEXT, "close");
    if (fd >= 0 && fd < 1024) serial[fd] = 0;
    return real_close(fd);
}

/* Mono reads a serial port after poll(POLLIN) with the read timeout; an endless wait for input
 * on a serial port that has none becomes "readable", and the read of BytesToRead (0) bytes
 * returns nothing. */
int poll(struct pollfd *fds, nfds_t count, int timeout)
{
    static int (*real_poll)(struct pollfd *, nfds_t, int);
    if (!real_poll) real_poll = (int (*)(struct pollfd *, nfds_t, int))dlsym(RTLD_NEXT, "poll");
    if (count != 1 || timeout >= 0 || fds[0].fd < 0 || fds[0].fd >= 1024 || !serial[fds[0].fd] || fds[0].events != POLLIN)
        return real_poll(fds, count, timeout);
    int ret = real_poll(fds, count, 0);
    if (ret != 0) return ret;
    fds[0].revents = POLLIN;
    return 1;
}
