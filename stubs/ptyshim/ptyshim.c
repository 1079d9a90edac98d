/*
 * Stand-in for the modem lines (DTR, RTS, CTS, DSR, CD) of a serial port, for use with the radio
 * stand-in's pseudo-terminal. A pty has no modem lines, so the kernel refuses the modem-line ioctls
 * that Mono's System.IO.Ports.SerialPort makes when it opens a port or sets DTR/RTS. Preloaded
 * (LD_PRELOAD) into the process that opens the port, this library lets those ioctls succeed on a
 * terminal: it keeps the lines in memory and passes every other call to the C library unchanged.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>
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
