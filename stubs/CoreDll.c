/* Stand-in for CoreDll.dll, the device's system library that clsHelp P/Invokes:
   CreateProcess starts imageName (found on PATH) with cmdLine as its one argument;
   WaitForSingleObject, GetLastError and CloseHandle serve that process.
   Built by stubs/Stubs.vbproj as libCoreDll.so, which Mono finds for "CoreDll.dll". */
#include <errno.h>
#include <spawn.h>
#include <stdint.h>
#include <sys/wait.h>
#include <unistd.h>

extern char **environ;

typedef struct {
    intptr_t hProcess;
    intptr_t hThread;
    int32_t ProcessId;
    int32_t ThreadId;
} ProcessInfo;

static int last_error;

int CreateProcess(const char *imageName, const char *cmdLine, void *processAttributes,
                  void *threadAttributes, int inheritHandles, int creationFlags,
                  void *environment, void *currentDir, unsigned char *startupInfo,
                  ProcessInfo *pi)
{
    pid_t pid;
    char *argv[] = { (char *)imageName, (char *)cmdLine, NULL };
    int error = posix_spawnp(&pid, imageName, NULL, NULL, argv, environ);

    if (error != 0) {
        last_error = error;
        return 0;
    }
    pi->hProcess = pid;
    pi->hThread = 0;
    pi->ProcessId = pid;
    pi->ThreadId = 0;
    return 1;
}

/* Returns 0 once the process has ended, 258 (timed out) while it runs; -1 waits for it. */
int WaitForSingleObject(intptr_t handle, int milliseconds)
{
    int waited = 0;

    for (;;) {
        pid_t done = waitpid((pid_t)handle, NULL, WNOHANG);
        if (done == (pid_t)handle || (done < 0 && errno == ECHILD))
            return 0;
        if (done < 0) {
            last_error = errno;
            return -1;
        }
        if (milliseconds != -1 && waited >= milliseconds)
            return 258;
        usleep(10000);
        waited += 10;
    }
}

int GetLastError(void)
{
    return last_error;
}

int CloseHandle(intptr_t handle)
{
    return 1;
}
