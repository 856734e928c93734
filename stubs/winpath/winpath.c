/*
 * Stand-in for the Windows path handling of the host, not part of Racing DB.
 *
 * Racing DB builds its file paths with backslashes. Mono maps them for its own
 * file calls (MONO_IOMAP=all), but libgdiplus opens image files itself with
 * fopen, so PictureBox.Load and Image.FromFile fail on such a path. Preloaded
 * with LD_PRELOAD, this library turns every backslash of a path given to fopen
 * and fopen64 into a slash and then calls the real function.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef FILE *(*fopen_fn)(const char *, const char *);

static FILE *open_mapped(const char *name, const char *path, const char *mode)
{
    fopen_fn real = (fopen_fn)dlsym(RTLD_NEXT, name);
    if (path == NULL || strchr(path, '\\') == NULL)
        return real(path, mode);
    char *copy = strdup(path);
    if (copy == NULL)
        return real(path, mode);
    for (char *c = copy; *c; c++)
        if (*c == '\\')
            *c = '/';
    FILE *f = real(copy, mode);
    free(copy);
    return f;
}

FILE *fopen(const char *path, const char *mode)
{
    return open_mapped("fopen", path, mode);
}

FILE *fopen64(const char *path, const char *mode)
{
    return open_mapped("fopen64", path, mode);
}
