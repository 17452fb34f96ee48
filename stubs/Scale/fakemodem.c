/* Stand-in part of the weighbridge scale (stubs/Scale): an LD_PRELOAD shim for the program's process.
   Mono's SerialPort.Open always sets the DTR and RTS modem lines; a pty has none and refuses those
   ioctls. This lets TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC succeed on a pty (reading as no lines set).
   Build: gcc -shared -fPIC -o libfakemodem.so fakemodem.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int rc;
    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    rc = real_ioctl(fd, request, arg);
    if (rc < 0 && (errno == ENOTTY || errno == EINVAL) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        return 0;
    }
    return rc;
}
