/* Stand-in for a real serial line under Mono: an LD_PRELOAD library. Mono's SerialPort sets and
 * reads the modem lines (DTR, RTS) with TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC, which a
 * pseudo-terminal refuses ("Inappropriate ioctl for device"). Where the real ioctl refuses one of
 * those on a terminal, this reports success (and no lines set), so SerialPort.Open works on the
 * socat pty of the receiver-stick stand-in. Native code is the only way to preload.
 * It also stands in for Windows opening an address with the user's browser: Mono's Process.Start
 * of an address first tries the address as a program (<working directory>/<address>: access, then
 * stat for a regular file) and never reaches an opener when that fails. For a path holding http://
 * or https://, access answers 0, stat a regular file with its run bits, and execve runs xdg-open
 * (looked up on PATH) with the address, the part of the path from its scheme on. Every other path
 * goes to the real calls. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, request, arg);
    if (r == -1 && (errno == ENOTTY || errno == EINVAL) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        return 0;
    }
    return r;
}

static const char *address(const char *path)
{
    const char *http = path ? strstr(path, "http://") : NULL;
    const char *https = path ? strstr(path, "https://") : NULL;
    if (!http || (https && https < http))
        return https;
    return http;
}

int access(const char *path, int mode)
{
    static int (*real)(const char *, int);
    if (address(path))
        return 0;
    if (!real)
        real = (int (*)(const char *, int))dlsym(RTLD_NEXT, "access");
    return real(path, mode);
}

int stat(const char *path, struct stat *buf)
{
    static int (*real)(const char *, struct stat *);
    if (address(path)) {
        memset(buf, 0, sizeof *buf);
        buf->st_mode = S_IFREG | 0755;
        return 0;
    }
    if (!real)
        real = (int (*)(const char *, struct stat *))dlsym(RTLD_NEXT, "stat");
    return real(path, buf);
}

int execve(const char *path, char *const argv[], char *const envp[])
{
    static int (*real)(const char *, char *const[], char *const[]);
    const char *url = address(path);
    if (url) {
        char *const args[] = {"xdg-open", (char *)url, NULL};
        return execvpe("xdg-open", args, envp);
    }
    if (!real)
        real = (int (*)(const char *, char *const[], char *const[]))dlsym(RTLD_NEXT, "execve");
    return real(path, argv, envp);
}
