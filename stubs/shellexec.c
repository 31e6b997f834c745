/* Stand-in for Windows' shell opening a .bat file or a URL. Mono cannot start either through the
   shell, so this preload library lets Mono's checks pass for an existing .bat (access) and for a
   path that holds a URL, scheme://..., which Mono puts after the working folder (access, and stat
   as for an executable file). In their place execve runs %COMSPEC% /c <file> for the .bat and
   xdg-open <url> for the URL. Nothing else changes. */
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

/* The URL in the path, after the folder Mono put in front of it, or NULL. */
static const char *url_in(const char *path)
{
    const char *mark = path ? strstr(path, "://") : NULL, *start = mark;
    while (start && start > path && start[-1] != '/')
        start--;
    return start && start < mark ? start : NULL;
}

int access(const char *path, int mode)
{
    int (*real)(const char *, int) = dlsym(RTLD_NEXT, "access");
    return is_bat(path) || url_in(path) ? 0 : real(path, mode);
}

int stat(const char *path, struct stat *st)
{
    int (*real)(const char *, struct stat *) = dlsym(RTLD_NEXT, "stat");
    if (!url_in(path))
        return real(path, st);
    memset(st, 0, sizeof *st);
    st->st_mode = S_IFREG | 0755;
    return 0;
}

int execve(const char *path, char *const argv[], char *const envp[])
{
    int (*real)(const char *, char *const[], char *const[]) = dlsym(RTLD_NEXT, "execve");
    char *comspec = getenv("COMSPEC");
    const char *url = url_in(path);
    if (url) {
        char *const args[] = {"xdg-open", (char *)url, NULL};
        return execvpe("xdg-open", args, envp);
    }
    if (comspec && is_bat(path)) {
        char *const args[] = {comspec, "/c", (char *)path, NULL};
        return real(comspec, args, envp);
    }
    return real(path, argv, envp);
}
