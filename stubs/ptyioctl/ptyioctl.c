/* Stand-in for a USB serial adapter's modem lines (a host, not part of the program). Loaded with
   LD_PRELOAD, it lets the modem-line ioctls (TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC) and the serial
   line settings (TIOCGSERIAL/TIOCSSERIAL, used for a baud rate such as 128000) that Mono's
   SerialPort.Open sends succeed on a pty, which has neither and answers ENOTTY. It also gives the
   adapter its Windows port name: open("COM<n>") (Mono's open_serial calls open) opens the link in
   ZALRIVIK_SERIAL_BY_ID or /dev/serial/by-id whose target ends in the number n - 1, as the WMI
   stand-in (stubs/Wmi) names it. */
#define _GNU_SOURCE
#include <ctype.h>
#include <dirent.h>
#include <dlfcn.h>
#include <fcntl.h>
#include <stdio.h>
#include <stdlib.h>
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

int open(const char *path, int flags, ...)
{
    static int (*real_open)(const char *, int, ...);
    char link[4096], target[256], *end;
    mode_t mode = 0;
    if (flags & (O_CREAT | O_TMPFILE)) {
        va_list ap;
        va_start(ap, flags);
        mode = va_arg(ap, mode_t);
        va_end(ap);
    }
    if (!real_open)
        real_open = (int (*)(const char *, int, ...))dlsym(RTLD_NEXT, "open");
    long n = strncmp(path, "COM", 3) ? 0 : strtol(path + 3, &end, 10);
    const char *dir = getenv("ZALRIVIK_SERIAL_BY_ID") ? getenv("ZALRIVIK_SERIAL_BY_ID") : "/dev/serial/by-id";
    DIR *d = n > 0 && !*end ? opendir(dir) : NULL;
    for (struct dirent *e; d && (e = readdir(d));) {
        snprintf(link, sizeof link, "%s/%s", dir, e->d_name);
        ssize_t len = readlink(link, target, sizeof target - 1);
        char *digits = target + (len > 0 ? len : 0);
        *digits = 0;
        while (digits > target && isdigit((unsigned char)digits[-1]))
            digits--;
        if (*digits && strtol(digits, NULL, 10) + 1 == n) {
            path = link;
            break;
        }
    }
    if (d)
        closedir(d);
    return real_open(path, flags, mode);
}
