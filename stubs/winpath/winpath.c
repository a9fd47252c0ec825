/* Stand-in for Windows paths under Mono: an LD_PRELOAD library (the one native piece) that rewrites
   every path holding a drive "X:\" (at its start or right after a "/") to what follows the drive,
   with "\" turned into "/": "/work/dir/C:\A\B" and "C:\A\B" both become "/A/B". Paths without a
   drive pass unchanged; mkdir also makes the missing parents of a rewritten path.
   Build: gcc -shared -fPIC -O2 -o stubs/winpath/winpath.so stubs/winpath/winpath.c -ldl
   Use:   LD_PRELOAD=/work/main/stubs/winpath/winpath.so mono Update.exe */
#define _GNU_SOURCE
#include <dirent.h>
#include <dlfcn.h>
#include <fcntl.h>
#include <limits.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <sys/stat.h>
#include <sys/statfs.h>
#include <sys/statvfs.h>
#include <sys/time.h>
#include <unistd.h>
#include <utime.h>

/* glibc 2.33+ headers no longer declare the old stat entry points, but older binaries call them. */
int __xstat(int, const char *, struct stat *);
int __lxstat(int, const char *, struct stat *);
int __xstat64(int, const char *, struct stat64 *);
int __lxstat64(int, const char *, struct stat64 *);

/* Returns p unchanged, or b (caller's stack buffer of PATH_MAX) holding the mapped path. */
static const char *fix(const char *p, char *b) {
  if (!p) return p;
  for (const char *s = p; *s; s++) {
    if ((s == p || s[-1] == '/') && (unsigned)((*s | 32) - 'a') < 26 && s[1] == ':' && s[2] == '\\') {
      size_t i = 0;
      for (s += 2; *s && i < PATH_MAX - 1; s++, i++) b[i] = *s == '\\' ? '/' : *s;
      if (*s) return p; /* too long: leave it alone */
      b[i] = 0;
      return b;
    }
  }
  return p;
}

/* The next definition of a symbol (libc's), looked up once; safe if two threads race to it. */
static void *next(void **slot, const char *name) {
  void *f = __atomic_load_n(slot, __ATOMIC_ACQUIRE);
  if (!f) { f = dlsym(RTLD_NEXT, name); __atomic_store_n(slot, f, __ATOMIC_RELEASE); }
  return f;
}
#define REAL(N) static void *slot_; __typeof__(N) *real = (__typeof__(N) *)next(&slot_, #N)

/* One path argument, named p. */
#define H1(R, N, PARAMS, ARGS) R N PARAMS { char b[PATH_MAX]; REAL(N); p = fix(p, b); return real ARGS; }
H1(int, stat, (const char *p, struct stat *s), (p, s))
H1(int, lstat, (const char *p, struct stat *s), (p, s))
H1(int, stat64, (const char *p, struct stat64 *s), (p, s))
H1(int, lstat64, (const char *p, struct stat64 *s), (p, s))
H1(int, __xstat, (int v, const char *p, struct stat *s), (v, p, s))
H1(int, __lxstat, (int v, const char *p, struct stat *s), (v, p, s))
H1(int, __xstat64, (int v, const char *p, struct stat64 *s), (v, p, s))
H1(int, __lxstat64, (int v, const char *p, struct stat64 *s), (v, p, s))
H1(int, fstatat, (int d, const char *p, struct stat *s, int f), (d, p, s, f))
H1(int, fstatat64, (int d, const char *p, struct stat64 *s, int f), (d, p, s, f))
H1(int, statfs, (const char *p, struct statfs *s), (p, s))
H1(int, statvfs, (const char *p, struct statvfs *s), (p, s))
H1(int, access, (const char *p, int m), (p, m))
H1(int, creat, (const char *p, mode_t m), (p, m))
H1(int, creat64, (const char *p, mode_t m), (p, m))
H1(FILE *, fopen, (const char *p, const char *m), (p, m))
H1(FILE *, fopen64, (const char *p, const char *m), (p, m))
H1(DIR *, opendir, (const char *p), (p))
H1(int, rmdir, (const char *p), (p))
H1(int, unlink, (const char *p), (p))
H1(int, chmod, (const char *p, mode_t m), (p, m))
H1(int, chdir, (const char *p), (p))
H1(int, truncate, (const char *p, off_t n), (p, n))
H1(int, utime, (const char *p, const struct utimbuf *t), (p, t))
H1(int, utimes, (const char *p, const struct timeval t[2]), (p, t))
H1(int, utimensat, (int d, const char *p, const struct timespec t[2], int f), (d, p, t, f))
H1(ssize_t, readlink, (const char *p, char *o, size_t n), (p, o, n))
H1(char *, realpath, (const char *p, char *o), (p, o))

/* Two path arguments. */
#define H2(N) int N(const char *a, const char *c) { char b1[PATH_MAX], b2[PATH_MAX]; REAL(N); return real(fix(a, b1), fix(c, b2)); }
H2(rename)
H2(link)
H2(symlink)

/* open and friends: the mode argument is there only when a file may be created. */
#define COMMA ,
#define HO(N, D, DA) int N(D const char *p, int f, ...) { \
    mode_t m = 0; char b[PATH_MAX]; REAL(N); \
    if ((f & O_CREAT) || (f & O_TMPFILE) == O_TMPFILE) { va_list a; va_start(a, f); m = va_arg(a, mode_t); va_end(a); } \
    return real(DA fix(p, b), f, m); }
HO(open, , )
HO(open64, , )
HO(openat, int d COMMA, d COMMA)
HO(openat64, int d COMMA, d COMMA)

/* mkdir: a mapped path also gets its missing parents (Mono creates only what it sees missing). */
int mkdir(const char *p, mode_t m) {
  char b[PATH_MAX]; REAL(mkdir);
  if (fix(p, b) != b) return real(p, m);
  for (char *s = b + 1; *s; s++)
    if (*s == '/' && s[1]) { *s = 0; real(b, m | 0300); *s = '/'; }
  return real(b, m);
}
