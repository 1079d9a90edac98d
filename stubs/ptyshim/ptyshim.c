/*
 * Stand-in for the modem lines (DTR, RTS, CTS, DSR, CD) of a serial port, for use with the radio
 * stand-in's pseudo-terminal. A pty has no modem lines, so the kernel refuses the modem-line ioctls
 * that Mono's System.IO.Ports.SerialPort makes when it opens a port or sets DTR/RTS. Preloaded
 * (LD_PRELOAD) into the process that opens the port, this library lets those ioctls succeed on a
 * terminal: it keeps the lines in memory and passes every other call to the C library unchanged.
 * It also keeps a read's timeout on a terminal when the wait is interrupted (see poll below).
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <poll.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>
#include <time.h>
#include <unistd.h>

/* The lines a real port would show with a radio attached: carrier, DSR and CTS up. */
static int modem_lines = TIOCM_CAR | TIOCM_DSR | TIOCM_CTS;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list args;
    void *argument;
    int result;

    va_start(args, request);
    argument = va_arg(args, void *);
    va_end(args);

    if (real_ioctl == NULL)
    {
        real_ioctl = (int (*)(int, unsigned long, ...)) dlsym(RTLD_NEXT, "ioctl");
    }
    result = real_ioctl(fd, request, argument);
    if (result == 0 || (errno != ENOTTY && errno != EINVAL) || !isatty(fd))
    {
        return result;
    }

    switch (request)
    {
    case TIOCMGET:
        *(int *) argument = modem_lines;
        return 0;
    case TIOCMSET:
        modem_lines = *(int *) argument;
        return 0;
    case TIOCMBIS:
        modem_lines |= *(int *) argument;
        return 0;
    case TIOCMBIC:
        modem_lines &= ~*(int *) argument;
        return 0;
    default:
        return result;
    }
}

/*
 * Mono's SerialPort reads wait in poll() with the port's ReadTimeout, and start the wait again
 * with the whole timeout whenever a signal interrupts it. The runtime's garbage collector signals
 * every thread each time it runs, so while it runs more often than the timeout a read on the port
 * never times out. On a terminal, a wait of one descriptor with a timeout is resumed here with
 * the time that is left, so that the port's ReadTimeout holds.
 */
int poll(struct pollfd *fds, nfds_t count, int timeout)
{
    static int (*real_poll)(struct pollfd *, nfds_t, int);
    struct timespec start, now;
    int left = timeout;
    int result;

    if (real_poll == NULL)
    {
        real_poll = (int (*)(struct pollfd *, nfds_t, int)) dlsym(RTLD_NEXT, "poll");
    }
    if (count != 1 || timeout <= 0 || !isatty(fds[0].fd))
    {
        return real_poll(fds, count, timeout);
    }

    clock_gettime(CLOCK_MONOTONIC, &start);
    while ((result = real_poll(fds, count, left)) == -1 && errno == EINTR)
    {
        clock_gettime(CLOCK_MONOTONIC, &now);
        left = timeout - (int) ((now.tv_sec - start.tv_sec) * 1000 + (now.tv_nsec - start.tv_nsec) / 1000000);
        if (left <= 0)
        {
            return 0;
        }
    }
    return result;
}
