/* Stand-in for the Windows shell32.dll, only ShellExecuteA, which the Help menu's web site and
   problem report items call with an http address and no verb ("open"): the address is handed to
   the desktop's opener (xdg-open, else Debian's sensible-browser), started apart from the program.
   Returns 42 (above 32: started) or 2 (ERROR_FILE_NOT_FOUND: no opener could be started). */
#include <spawn.h>
#include <sys/wait.h>
#include <unistd.h>

extern char **environ;

int ShellExecuteA(int hwnd, const char *lpOperation, const char *lpFile, const char *lpParameters,
                  const char *lpDirectory, int nShowCmd)
{
    static const char *openers[] = { "xdg-open", "sensible-browser" };
    int status;
    pid_t child;
    (void)hwnd; (void)lpOperation; (void)lpParameters; (void)lpDirectory; (void)nShowCmd;
    if (!lpFile)
        return 2;
    /* a child starts the opener and reports whether it could; the opener outlives it */
    child = fork();
    if (child == 0) {
        setsid();
        for (int i = 0; i < 2; i++) {
            pid_t opener;
            char *argv[] = { (char *)openers[i], (char *)lpFile, NULL };
            if (posix_spawnp(&opener, openers[i], NULL, NULL, argv, environ) == 0)
                _exit(0);
        }
        _exit(1);
    }
    if (child < 0 || waitpid(child, &status, 0) != child)
        return 2;
    return WIFEXITED(status) && WEXITSTATUS(status) == 0 ? 42 : 2;
}
