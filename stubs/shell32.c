/*
 * Stand-in for shell32.dll, which Mono on Linux does not have. Mono loads it as libshell32.so
 * (through LD_LIBRARY_PATH). It holds only what CalvoRo calls:
 *   ShellExecuteA - frmPublicAbout's links open their address with the desktop's opener.
 * The address (lpFile) goes to xdg-open, started in lpDirectory. As with a document on Windows,
 * lpParameters and nShowCmd are not used.
 */
#define _GNU_SOURCE
#include <errno.h>
#include <fcntl.h>
#include <stddef.h>
#include <sys/types.h>
#include <sys/wait.h>
#include <unistd.h>

#define SE_OPENED 42                /* any value above 32 tells success */
#define SE_ERR_OOM 0                /* out of memory or resources */
#define SE_ERR_FNF 2                /* the opener was not found */
#define SE_ERR_PNF 3                /* lpDirectory was not found */
#define SE_ERR_ACCESSDENIED 5
#define SE_ERR_NOASSOC 31           /* the opener could not be started */

/* Starts xdg-open lpFile in lpDirectory, detached from this process. Returns SE_OPENED once the
 * opener runs, or a value of 32 or below when it could not be started. */
int ShellExecuteA(int hwnd, const char *lpOperation, const char *lpFile, const char *lpParameters,
                  const char *lpDirectory, int nShowCmd)
{
    int report[2];
    int failure[2] = { 0, 0 };      /* what went wrong in the child: 1 chdir, 2 exec; its errno */
    pid_t child;
    ssize_t got;

    if (lpFile == NULL || lpFile[0] == '\0')
        return SE_ERR_FNF;
    if (pipe2(report, O_CLOEXEC) != 0)
        return SE_ERR_OOM;

    child = fork();
    if (child == 0) {
        /* The opener runs in a grandchild, so that nothing is left for this process to reap. */
        close(report[0]);
        if (fork() != 0)
            _exit(0);
        if (lpDirectory != NULL && lpDirectory[0] != '\0' && chdir(lpDirectory) != 0) {
            failure[0] = 1;
        } else {
            execlp("xdg-open", "xdg-open", lpFile, (char *)NULL);
            failure[0] = 2;
        }
        failure[1] = errno;
        if (write(report[1], failure, sizeof failure) != sizeof failure)
            _exit(126);
        _exit(127);
    }
    close(report[1]);
    if (child < 0) {
        close(report[0]);
        return SE_ERR_OOM;
    }
    waitpid(child, NULL, 0);
    do {
        got = read(report[0], failure, sizeof failure);
    } while (got < 0 && errno == EINTR);
    close(report[0]);

    if (got <= 0)
        return SE_OPENED;           /* the pipe closed on exec: the opener runs */
    if (failure[0] == 1)
        return SE_ERR_PNF;
    if (failure[1] == ENOENT)
        return SE_ERR_FNF;
    if (failure[1] == EACCES)
        return SE_ERR_ACCESSDENIED;
    return SE_ERR_NOASSOC;
}
