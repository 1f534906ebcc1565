/*
 * Stand-in for Windows' path rules, which Mono lacks: an LD_PRELOAD library for the program and the
 * programs that it starts. With WINROOT set, every path that reaches libc through the calls below is
 * rewritten: '\' becomes '/', and a path that holds a drive segment "X:" becomes $WINROOT/X/rest,
 * whatever stood before the segment (Mono's current-folder prefix) dropped, so that one Windows path
 * names one file from any current folder. A rewritten mkdir also makes the missing parents.
 * Mono strips the drive letter from a program that it starts ("C:\x.msi" becomes "/x.msi"), so where
 * it looks for and runs a program (access, stat, execve), a rooted path that names nothing here names that
 * path on drive C:, as a rooted path without a drive does on Windows.
 * Windows runs an .msi through the Windows Installer's file association: a file that ends in .msi is
 * reported as runnable, and running it runs msiexec from PATH with /i and the file instead.
 * Build: gcc -shared -fPIC -O2 -o winpath.so winpath.c -ldl
 */
#define _GNU_SOURCE
#include <ctype.h>
#include <dirent.h>
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <limits.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

/* Writes the Windows form of p into buf and returns buf, or returns p when nothing changes. */
static const char *winpath(const char *p, char *buf)
{
    const char *root = getenv("WINROOT");
    if (!p || !root || !*root || (!strchr(p, '\\') && !strchr(p, ':')))
        return p;
    char tmp[PATH_MAX];
    size_t n = strlen(p);
    if (n >= sizeof tmp)
        return p;
    for (size_t i = 0; i <= n; i++)
        tmp[i] = p[i] == '\\' ? '/' : p[i];
    for (size_t i = 0; i + 1 < n; i++) {
        if ((i == 0 || tmp[i - 1] == '/') && isalpha((unsigned char)tmp[i]) && tmp[i + 1] == ':'
            && (tmp[i + 2] == '/' || tmp[i + 2] == '\0')) {
            snprintf(buf, PATH_MAX, "%s/%c%s", root, toupper((unsigned char)tmp[i]), tmp + i + 2);
            return buf;
        }
    }
    if (!strchr(p, '\\'))
        return p;
    memcpy(buf, tmp, n + 1);
    return buf;
}

static int is_msi(const char *p)
{
    size_t n = strlen(p);
    return n > 4 && strcasecmp(p + n - 4, ".msi") == 0;
}

/* Writes path on drive C: into buf when path is rooted and names nothing here. */
static int on_drive_c(const char *path, char *buf)
{
    const char *root = getenv("WINROOT");
    return errno == ENOENT && root && *root && path[0] == '/'
        && snprintf(buf, PATH_MAX, "%s/C%s", root, path) < PATH_MAX;
}

#define NEXT(name) static __typeof__(name) *next; if (!next) next = dlsym(RTLD_NEXT, #name)
#define PATH1(ret, name, params, args)                                   \
    ret name params                                                      \
    {                                                                    \
        char buf[PATH_MAX];                                              \
        NEXT(name);                                                      \
        path = winpath(path, buf);                                       \
        return next args;                                                \
    }

/* open's mode argument is there only when the flags create a file. */
#define MODE(flags)                                                      \
    mode_t mode = 0;                                                     \
    if (flags & (O_CREAT | O_TMPFILE)) {                                 \
        va_list ap; va_start(ap, flags);                                 \
        mode = va_arg(ap, mode_t); va_end(ap);                           \
    }
#define OPEN(name)                                                       \
    int name(const char *path, int flags, ...)                           \
    {                                                                    \
        char buf[PATH_MAX];                                              \
        MODE(flags)                                                      \
        NEXT(name);                                                      \
        return next(winpath(path, buf), flags, mode);                    \
    }
OPEN(open)
OPEN(open64)

#define OPENAT(name)                                                     \
    int name(int dirfd, const char *path, int flags, ...)                \
    {                                                                    \
        char buf[PATH_MAX];                                              \
        MODE(flags)                                                      \
        NEXT(name);                                                      \
        return next(dirfd, winpath(path, buf), flags, mode);             \
    }
OPENAT(openat)
OPENAT(openat64)

PATH1(int, __open_2, (const char *path, int flags), (path, flags))
PATH1(int, __open64_2, (const char *path, int flags), (path, flags))
PATH1(int, creat, (const char *path, mode_t mode), (path, mode))
PATH1(int, creat64, (const char *path, mode_t mode), (path, mode))
PATH1(FILE *, fopen, (const char *path, const char *mode), (path, mode))
PATH1(FILE *, fopen64, (const char *path, const char *mode), (path, mode))
PATH1(int, rmdir, (const char *path), (path))
PATH1(int, unlink, (const char *path), (path))
PATH1(int, unlinkat, (int dirfd, const char *path, int flags), (dirfd, path, flags))
PATH1(DIR *, opendir, (const char *path), (path))
PATH1(int, chdir, (const char *path), (path))
PATH1(int, chmod, (const char *path, mode_t mode), (path, mode))
PATH1(char *, realpath, (const char *path, char *resolved), (path, resolved))

/* Like PATH1, for a call whose path may be a program's path without its drive. */
#define PROGRAM(ret, name, params, args)                                 \
    ret name params                                                      \
    {                                                                    \
        char buf[PATH_MAX], c[PATH_MAX];                                 \
        NEXT(name);                                                      \
        path = winpath(path, buf);                                       \
        ret r = next args;                                               \
        if (r && on_drive_c(path, c)) {                                  \
            path = c;                                                    \
            r = next args;                                               \
        }                                                                \
        return r;                                                        \
    }

PATH1(int, faccessat, (int dirfd, const char *path, int mode, int flags), (dirfd, path, mode, flags))
PROGRAM(int, stat, (const char *path, struct stat *st), (path, st))
PROGRAM(int, stat64, (const char *path, struct stat64 *st), (path, st))
PROGRAM(int, lstat, (const char *path, struct stat *st), (path, st))
PROGRAM(int, lstat64, (const char *path, struct stat64 *st), (path, st))
PATH1(int, fstatat, (int dirfd, const char *path, struct stat *st, int flags), (dirfd, path, st, flags))
PATH1(int, fstatat64, (int dirfd, const char *path, struct stat64 *st, int flags), (dirfd, path, st, flags))
PROGRAM(int, __xstat, (int ver, const char *path, struct stat *st), (ver, path, st))
PROGRAM(int, __xstat64, (int ver, const char *path, struct stat64 *st), (ver, path, st))
PROGRAM(int, __lxstat, (int ver, const char *path, struct stat *st), (ver, path, st))
PROGRAM(int, __lxstat64, (int ver, const char *path, struct stat64 *st), (ver, path, st))
PATH1(int, __fxstatat, (int ver, int dirfd, const char *path, struct stat *st, int flags), (ver, dirfd, path, st, flags))
PATH1(int, __fxstatat64, (int ver, int dirfd, const char *path, struct stat64 *st, int flags), (ver, dirfd, path, st, flags))

int rename(const char *from, const char *to)
{
    char b1[PATH_MAX], b2[PATH_MAX];
    NEXT(rename);
    return next(winpath(from, b1), winpath(to, b2));
}

int renameat(int fd1, const char *from, int fd2, const char *to)
{
    char b1[PATH_MAX], b2[PATH_MAX];
    NEXT(renameat);
    return next(fd1, winpath(from, b1), fd2, winpath(to, b2));
}

/* Mono walks a folder's parents by '/' alone, so a rewritten mkdir makes them itself. */
int mkdir(const char *path, mode_t mode)
{
    char buf[PATH_MAX];
    NEXT(mkdir);
    const char *p = winpath(path, buf);
    if (p == buf)
        for (char *s = buf + 1; (s = strchr(s, '/')); *s++ = '/') {
            *s = '\0';
            next(buf, mode);
        }
    return next(p, mode);
}

int access(const char *path, int mode)
{
    char buf[PATH_MAX], c[PATH_MAX];
    NEXT(access);
    path = winpath(path, buf);
    if (is_msi(path))
        mode &= ~X_OK;
    int r = next(path, mode);
    return r && on_drive_c(path, c) ? next(c, mode) : r;
}

int execve(const char *path, char *const argv[], char *const envp[])
{
    char buf[PATH_MAX], c[PATH_MAX];
    NEXT(execve);
    path = winpath(path, buf);
    if (is_msi(path)) {
        if (faccessat(AT_FDCWD, path, F_OK, 0) && on_drive_c(path, c))
            path = c;
        char *const args[] = { "msiexec", "/i", (char *)path, NULL };
        return execvpe("msiexec", args, envp);
    }
    next(path, argv, envp);
    return on_drive_c(path, c) ? execve(c, argv, envp) : -1;
}
