/* Stand-in for a USB serial adapter's modem lines (a host, not part of the program). Loaded with
   LD_PRELOAD, it lets the modem-line ioctls (TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC) and the serial
   line settings (TIOCGSERIAL/TIOCSSERIAL, used for a baud rate such as 128000) that Mono's
   SerialPort.Open sends succeed on a pty, which has neither and answers ENOTTY. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <linux/serial.h>
#include <string.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = real_ioctl(fd, request, arg);
    if (r == -1 && errno == ENOTTY && isatty(fd) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;
        return 0;
    }
    if (r == -1 && errno == ENOTTY && isatty(fd) && (request == TIOCGSERIAL || request == TIOCSSERIAL)) {
        if (request == TIOCGSERIAL && arg) {
            memset(arg, 0, sizeof(struct serial_struct));
            ((struct serial_struct *)arg)->baud_base = 24000000;
        }
        return 0;
    }
    return r;
}
