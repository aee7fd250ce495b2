/* Stand-in for a serial port's driver (a device), preloaded into RsKey with LD_PRELOAD where the OS
 * is not Windows. Mono's SerialPort cannot open a pseudo-terminal as it is: the modem-line calls
 * (DTR, RTS) and the custom-rate calls for 14400 and 28800 baud fail on it, and the kernel keeps a
 * pty at 8 bits without parity, so glibc's tcsetattr reports EINVAL for 7 bits or a parity. Here
 * those calls succeed, and the character size, parity and stop bits are read back as they were set.
 * The speed reaches the pty itself, where the stand-in balance reads it (stty -F COMn speed). */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <string.h>
#include <termios.h>
#include <sys/ioctl.h>
#include <linux/serial.h>

#define KEPT (CSIZE | PARENB | PARODD | CSTOPB)
#define FDS 1024

static tcflag_t kept[FDS];
static char set[FDS];

int tcsetattr(int fd, int when, const struct termios *t)
{
    static int (*real)(int, int, const struct termios *);
    if (!real) real = dlsym(RTLD_NEXT, "tcsetattr");
    if (real(fd, when, t) < 0 && errno != EINVAL) return -1;
    if (fd >= 0 && fd < FDS) {
        kept[fd] = t->c_cflag & KEPT;
        set[fd] = 1;
    }
    return 0;
}

int tcgetattr(int fd, struct termios *t)
{
    static int (*real)(int, struct termios *);
    if (!real) real = dlsym(RTLD_NEXT, "tcgetattr");
    if (real(fd, t) < 0) return -1;
    if (fd >= 0 && fd < FDS && set[fd]) t->c_cflag = (t->c_cflag & ~KEPT) | kept[fd];
    return 0;
}

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int result;
    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real) real = dlsym(RTLD_NEXT, "ioctl");
    result = real(fd, request, arg);
    if (result >= 0) return result;
    switch (request) {
    case TIOCMGET:
        *(int *)arg = 0;
        return 0;
    case TIOCGSERIAL:
        /* A UART's usual base rate, from which the custom divisor is worked out. */
        memset(arg, 0, sizeof(struct serial_struct));
        ((struct serial_struct *)arg)->baud_base = 115200;
        return 0;
    case TIOCMSET: case TIOCMBIS: case TIOCMBIC: case TIOCSSERIAL:
        return 0;
    }
    return result;
}
