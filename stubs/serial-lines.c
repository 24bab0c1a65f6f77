/*
 * Stand-in for a serial device's modem lines (DTR, RTS, ...), used with stubs/meter-device where a
 * pseudo-terminal takes the place of the VALRITRO meter's serial port. Built as a shared object and
 * preloaded into the program (LD_PRELOAD), it lets the modem-line requests that Mono's
 * SerialPort.Open makes succeed where the pty refuses them with ENOTTY; TIOCMGET then reports no
 * lines set. Every other request, and every other result, is the real ioctl's.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list args;
    void *arg;
    int result;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY) {
        switch (request) {
        case TIOCMGET:
            *(int *)arg = 0;
            return 0;
        case TIOCMSET:
        case TIOCMBIS:
        case TIOCMBIC:
            return 0;
        }
    }
    return result;
}
