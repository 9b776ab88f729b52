/* Stand-in for Windows' file naming under Mono, loaded with LD_PRELOAD by the start command and
 * the tests. For a path that holds a backslash, the file calls that Mono and libgdiplus make take
 * "\" as a separator, match each name whatever its case where the exact name is missing, and
 * mkdir makes the missing parent folders, as CreateDirectory does on Windows. A path with no
 * backslash passes unchanged. */
#define _GNU_SOURCE
#include <dirent.h>
#include <dlfcn.h>
#include <errno.h>
#include <limits.h>
#include <stdarg.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <sys/time.h>
#include <utime.h>

#define REAL(name) ((__typeof__(&name))dlsym(RTLD_NEXT, #name))

static const char *winpath(const char *path, char *out)
{
    struct stat st;
    char *name, *end;
    if (!path || !strchr(path, '\\') || strlen(path) >= PATH_MAX)
        return path;
    for (size_t i = 0; (out[i] = path[i] == '\\' ? '/' : path[i]); i++)
        ;
    for (name = out + (*out == '/'); *name; name = end + 1) {
        end = strchr(name, '/');
        if (end) *end = '\0';
        if (*name && REAL(lstat)(out, &st) != 0) {
            DIR *dir;
            struct dirent *entry;
            if (name > out + 1) name[-1] = '\0';
            dir = REAL(opendir)(name == out ? "." : name == out + 1 ? "/" : out);
            if (name > out + 1) name[-1] = '/';
            while (dir && (entry = readdir(dir)))
                if (strcasecmp(entry->d_name, name) == 0 && strlen(entry->d_name) == strlen(name)) {
                    memcpy(name, entry->d_name, strlen(name));
                    break;
                }
            if (dir) closedir(dir);
        }
        if (!end) break;
        *end = '/';
    }
    return out;
}

int open(const char *path, int flags, ...)
{
    char buf[PATH_MAX];
    va_list ap;
    va_start(ap, flags);
    mode_t mode = va_arg(ap, mode_t);
    va_end(ap);
    return REAL(open)(winpath(path, buf), flags, mode);
}

int mkdir(const char *path, mode_t mode)
{
    char buf[PATH_MAX];
    const char *real = winpath(path, buf);
    if (real == buf)
        for (char *slash = strchr(buf + 1, '/'); slash && slash[1]; slash = strchr(slash + 1, '/')) {
            *slash = '\0';
            REAL(mkdir)(buf, mode);
            *slash = '/';
        }
    return REAL(mkdir)(real, mode);
}

int rename(const char *from, const char *to)
{
    char a[PATH_MAX], b[PATH_MAX];
    return REAL(rename)(winpath(from, a), winpath(to, b));
}

#define PASS(ret, name, decl, call) \
    ret name decl { char buf[PATH_MAX]; path = winpath(path, buf); return REAL(name) call; }
PASS(FILE *, fopen, (const char *path, const char *mode), (path, mode))
PASS(int, stat, (const char *path, struct stat *st), (path, st))
PASS(int, lstat, (const char *path, struct stat *st), (path, st))
PASS(int, access, (const char *path, int how), (path, how))
PASS(int, rmdir, (const char *path), (path))
PASS(int, unlink, (const char *path), (path))
PASS(DIR *, opendir, (const char *path), (path))
PASS(int, chmod, (const char *path, mode_t mode), (path, mode))
PASS(int, utime, (const char *path, const struct utimbuf *times), (path, times))
PASS(int, utimes, (const char *path, const struct timeval times[2]), (path, times))
