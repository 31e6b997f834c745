/* Stand-in for Windows' shell opening a .bat file. Mono cannot start a .bat through the shell, so
   this preload library lets Mono's check pass for an existing .bat (access) and runs
   %COMSPEC% /c <file> in its place (execve). Nothing else changes. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <unistd.h>

static int is_bat(const char *path)
{
    struct stat st;
    size_t n = path ? strlen(path) : 0;
    return n > 4 && strcasecmp(path + n - 4, ".bat") == 0 && stat(path, &st) == 0 && S_ISREG(st.st_mode);
}

int access(const char *path, int mode)
{
    int (*real)(const char *, int) = dlsym(RTLD_NEXT, "access");
    return is_bat(path) ? 0 : real(path, mode);
}

int execve(const char *path, char *const argv[], char *const envp[])
{
    int (*real)(const char *, char *const[], char *const[]) = dlsym(RTLD_NEXT, "execve");
    char *comspec = getenv("COMSPEC");
    if (comspec && is_bat(path)) {
        char *const args[] = {comspec, "/c", (char *)path, NULL};
        return real(comspec, args, envp);
    }
    return real(path, argv, envp);
}
