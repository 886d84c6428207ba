// Stand-in part of the compass simulator: an LD_PRELOAD shim that lets Mono's SerialPort open a pty.
// Mono's SerialPortStream ctor always calls set_signal(DTR) (ioctl TIOCMGET/TIOCMSET), which ptys reject
// with ENOTTY. When a modem-control ioctl fails with ENOTTY/EINVAL, pretend success (TIOCMGET reports
// CTS|DSR|CD asserted).
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <sys/types.h>
#include <termios.h>

int ioctl(int fd, unsigned long req, ...) {
    static int (*real)(int, unsigned long, ...) = 0;
    if (!real) real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    va_list ap; va_start(ap, req); void *arg = va_arg(ap, void *); va_end(ap);
    int r = real(fd, req, arg);
    if (r == -1 && (errno == ENOTTY || errno == EINVAL) &&
        (req == TIOCMGET || req == TIOCMSET || req == TIOCMBIS || req == TIOCMBIC)) {
        if (req == TIOCMGET && arg) *(int *)arg = TIOCM_CTS | TIOCM_DSR | TIOCM_CD | TIOCM_DTR | TIOCM_RTS;
        errno = 0;
        return 0;
    }
    return r;
}

// When the simulator stops (the device is unplugged), reading the pty gives end of file, which Mono's
// SerialPort passes on as a read of 0 bytes for ever. A serial port read that way fails with EIO, as
// an unplugged serial port does.
ssize_t read(int fd, void *buf, size_t count) {
    static ssize_t (*real)(int, void *, size_t) = 0;
    if (!real) real = (ssize_t (*)(int, void *, size_t))dlsym(RTLD_NEXT, "read");
    ssize_t r = real(fd, buf, count);
    struct stat st;
    if (r == 0 && count > 0 && fstat(fd, &st) == 0 && S_ISCHR(st.st_mode) &&
        major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143) {   /* a pty slave (/dev/pts/N) */
        errno = EIO;
        return -1;
    }
    return r;
}
