/*
 * Stand-in for the Windows API functions that TQDefilerNET declares in modDeclarations.vb
 * (USER32, kernel32, shell32), so the program runs under Mono on Linux. Windows DLLs can't be
 * had here; Mono loads this library as libUSER32.so, libkernel32.so and libshell32.so from the
 * folder of the exe.
 *
 * The game is a host program that can't run here, so there is never a game window or process:
 * FindWindowA gives 0 and the process functions report failure. ShellExecuteA does real work:
 * an executable file is started with its parameters in the given folder, anything else (a web
 * address, a document) is handed to xdg-open.
 */
#define _GNU_SOURCE
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <sys/wait.h>
#include <time.h>
#include <unistd.h>

int FindWindowA(const char *lpClassName, const char *lpWindowName) { return 0; }

int GetWindowThreadProcessId(int hWnd, int *lpdwProcessId)
{
    if (lpdwProcessId) *lpdwProcessId = 0;
    return 0;
}

int OpenProcess(int dwDesiredAccess, int bInheritHandle, int dwProcessId) { return 0; }

int ReadProcessMemory(int hProcess, int lpBaseAddress, void *lpBuffer, int nSize, int *lpNumberOfBytesRead)
{
    if (lpNumberOfBytesRead) *lpNumberOfBytesRead = 0;
    return 0;
}

int WriteProcessMemory(int hProcess, int lpBaseAddress, void *lpBuffer, int nSize, int *lpNumberOfBytesWritten)
{
    if (lpNumberOfBytesWritten) *lpNumberOfBytesWritten = 0;
    return 0;
}

int CloseHandle(int hObject) { return 1; }

int GetTickCount(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (int)(ts.tv_sec * 1000 + ts.tv_nsec / 1000000);
}

#define SE_ERR_NOASSOC 31

/* Runs argv in lpDirectory (when it is a folder) and waits when asked; returns the exit code,
   or -1 when it could not be started. */
static int run(char *const argv[], const char *lpDirectory, int wait)
{
    pid_t pid = fork();
    if (pid < 0) return -1;
    if (pid == 0) {
        struct stat st;
        if (!wait && fork() != 0) _exit(0);
        if (lpDirectory && *lpDirectory && stat(lpDirectory, &st) == 0 && S_ISDIR(st.st_mode))
            if (chdir(lpDirectory) != 0) _exit(127);
        execvp(argv[0], argv);
        _exit(127);
    }
    int status = 0;
    if (waitpid(pid, &status, 0) < 0 || !WIFEXITED(status)) return -1;
    return WEXITSTATUS(status);
}

int ShellExecuteA(int hWnd, const char *lpOperation, const char *lpFile, const char *lpParameters,
                  const char *lpDirectory, int nShowCmd)
{
    struct stat st;
    if (!lpFile || !*lpFile) return SE_ERR_NOASSOC;
    /* The program names files and folders the Windows way (backslashes), as MONO_IOMAP allows. */
    char *file = strdup(lpFile), *dir = lpDirectory ? strdup(lpDirectory) : NULL, *p;
    for (p = file; *p; p++) if (*p == '\\') *p = '/';
    for (p = dir; p && *p; p++) if (*p == '\\') *p = '/';
    if (stat(file, &st) == 0 && S_ISREG(st.st_mode) && access(file, X_OK) == 0) {
        /* The parameters are one command line, split by the shell; the program runs detached. */
        char *command = malloc(strlen(lpParameters ? lpParameters : "") + 16);
        if (!command) return SE_ERR_NOASSOC;
        strcpy(command, "exec \"$0\" ");
        if (lpParameters) strcat(command, lpParameters);
        char *argv[] = {"/bin/sh", "-c", command, file, NULL};
        int rc = run(argv, dir, 0);
        free(command);
        return rc == 0 ? 42 : SE_ERR_NOASSOC;
    }
    char *argv[] = {"xdg-open", (char *)lpFile, NULL};
    return run(argv, NULL, 1) == 0 ? 42 : SE_ERR_NOASSOC;
}
