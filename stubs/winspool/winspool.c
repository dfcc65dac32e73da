/*
 * Stand-in for the Windows DLL winspool.drv, for running the program under Mono on Linux.
 * Only SetDefaultPrinter exists: it makes the named CUPS queue the default printer by running
 * `lpoptions -d <name>` (no shell) and returns 1 when that exits 0, else 0.
 * Mono finds it for <DllImport("winspool.drv")> when the built library lies beside the program:
 *   gcc -shared -fPIC -o libwinspool.drv.so winspool.c
 * Mono passes the name as UTF-8 (CharSet.Auto is ANSI, i.e. UTF-8, on Linux).
 */
#include <errno.h>
#include <fcntl.h>
#include <sys/types.h>
#include <sys/wait.h>
#include <unistd.h>

int SetDefaultPrinter(const char *name)
{
    pid_t pid;
    int status;

    if (name == NULL || name[0] == '\0')
        return 0;
    pid = fork();
    if (pid < 0)
        return 0;
    if (pid == 0) {
        /* lpoptions -d lists the printer's options on stdout: drop that. */
        char *const argv[] = { "lpoptions", "-d", (char *)name, NULL };
        int devnull = open("/dev/null", O_WRONLY);
        if (devnull >= 0)
            dup2(devnull, 1);
        execvp("lpoptions", argv);
        _exit(127);
    }
    while (waitpid(pid, &status, 0) < 0)
        if (errno != EINTR)
            return 0;
    return WIFEXITED(status) && WEXITSTATUS(status) == 0;
}
