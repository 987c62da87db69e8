/*
 * difxapi.c - stand-in for the Windows DLLs that MillDriverInstall calls: DIFxAPI.dll's
 * DriverPackageInstall and kernel32's LoadLibraryA/FreeLibrary. Neither exists here; Mono maps
 * both names to this library through the <dllmap>s in MillDriverInstall.exe.config, and the
 * project builds it with gcc next to the exe.
 *
 * Paths arrive as the program builds them, with Windows backslashes; they are read with '/'.
 *   LoadLibraryA(path)      a handle (nonzero) when the file exists, else 0
 *   FreeLibrary(handle)     1 for a handle LoadLibraryA gave and has not been freed, else 0
 *   DriverPackageInstall(inf, flags, info, &needReboot)
 *                           ERROR_FILE_NOT_FOUND (2) when the .inf is missing; otherwise the
 *                           package is recorded in the driver store (one line per .inf: its path
 *                           and the flags in hex; a package already there is not added again),
 *                           needReboot is set FALSE and ERROR_SUCCESS (0) is returned
 *                           (ERROR_ACCESS_DENIED (5) when the store cannot be written).
 * Driver store file: $DIFX_STORE, default $HOME/.difx-driverstore
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

#define EXPORT __attribute__((visibility("default")))
#define ERROR_SUCCESS 0
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_ACCESS_DENIED 5

static char loaded[16][1024];            /* handle n is slot n-1; "" = free */

static void unix_path(const char *in, char *out, size_t n)
{
    size_t i;
    for (i = 0; in[i] && i < n - 1; i++) out[i] = in[i] == '\\' ? '/' : in[i];
    out[i] = 0;
}

EXPORT int LoadLibraryA(const char *name)
{
    char path[1024];
    int i;
    if (!name) return 0;
    unix_path(name, path, sizeof path);
    if (access(path, R_OK) != 0) return 0;
    for (i = 0; i < 16; i++)
        if (!loaded[i][0]) { strcpy(loaded[i], path); return i + 1; }
    return 0;
}

EXPORT int FreeLibrary(int handle)
{
    if (handle < 1 || handle > 16 || !loaded[handle - 1][0]) return 0;
    loaded[handle - 1][0] = 0;
    return 1;
}

EXPORT int DriverPackageInstall(const char *inf, int flags, void *info, int *needReboot)
{
    char path[1024], store[1024], line[1100], entry[1100];
    const char *env = getenv("DIFX_STORE");
    FILE *f;
    (void)info;
    if (!inf) return ERROR_FILE_NOT_FOUND;
    unix_path(inf, path, sizeof path);
    if (access(path, R_OK) != 0) return ERROR_FILE_NOT_FOUND;
    if (env && *env) snprintf(store, sizeof store, "%s", env);
    else snprintf(store, sizeof store, "%s/.difx-driverstore", getenv("HOME") ? getenv("HOME") : ".");
    snprintf(entry, sizeof entry, "%s\t%x\n", path, flags);
    if ((f = fopen(store, "r"))) {
        while (fgets(line, sizeof line, f))
            if (strcmp(line, entry) == 0) break;
        if (!feof(f)) entry[0] = 0;      /* already in the store */
        fclose(f);
    }
    if (entry[0]) {
        if (!(f = fopen(store, "a"))) return ERROR_ACCESS_DENIED;
        fputs(entry, f);
        fclose(f);
    }
    if (needReboot) *needReboot = 0;
    return ERROR_SUCCESS;
}
