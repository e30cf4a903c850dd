/* Stand-in for kernel32.dll's Sleep, which the SafeNativeMethods of 002 and 003 import and which Mono
   on Linux lacks. Built with gcc as a shared library named kernel32.dll, the file name Mono probes. */
#include <unistd.h>

void Sleep(int ms) {
    if (ms > 0) usleep((useconds_t)ms * 1000);
}
