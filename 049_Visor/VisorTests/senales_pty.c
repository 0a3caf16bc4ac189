/* For the tests only (LD_PRELOAD): Mono's SerialPort sets DTR/RTS when it opens a port, and a
   pseudo-terminal has no modem lines, so TIOCMGET/TIOCMSET fail with ENOTTY there. This lets them
   pass, so the program's own SerialPort code can write to the pseudo-terminal that a test reads. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
int ioctl(int fd, unsigned long pedido, ...) {
    static int (*real)(int, unsigned long, ...);
    va_list a; va_start(a, pedido); int *arg = va_arg(a, int *); va_end(a);
    if (!real) real = dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, pedido, arg);
    if (r == -1 && errno == ENOTTY && (pedido == TIOCMGET || pedido == TIOCMSET)) {
        if (pedido == TIOCMGET) *arg = 0;
        return 0;
    }
    return r;
}
