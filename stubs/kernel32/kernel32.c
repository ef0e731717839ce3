/* Stand-in for the Windows kernel32.dll, only GetModuleFileNameA, which the error logger asks
   (modUtilities.bRunningInVB6IDE) for the file of the running program: here the process's
   executable (/proc/self/exe). Writes at most nSize - 1 characters and a terminating zero into
   the caller's buffer; returns the number written, 0 on failure. The module handle is not used:
   the program passes its own instance. */
#include <unistd.h>

int GetModuleFileNameA(int hModule, char *lpFileName, int nSize)
{
    ssize_t n;
    (void)hModule;
    if (nSize <= 0) return 0;
    n = readlink("/proc/self/exe", lpFileName, (size_t)nSize - 1);
    if (n < 0) return 0;
    lpFileName[n] = 0;
    return (int)n;
}
