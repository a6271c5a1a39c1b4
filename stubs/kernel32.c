/*
 * Stand-in for kernel32.dll, which Mono on Linux does not have. Mono loads it as libkernel32.so
 * (through LD_LIBRARY_PATH). It holds only what CalvoRo calls:
 *   Sleep - frmPublicRegist.BtnRegist_Click waits before it answers a registration attempt.
 */
#include <stdint.h>
#include <errno.h>
#include <time.h>

/* Suspends the calling thread for dwMilliseconds milliseconds. */
void Sleep(uint32_t dwMilliseconds)
{
    struct timespec left;

    left.tv_sec = dwMilliseconds / 1000;
    left.tv_nsec = (long)(dwMilliseconds % 1000) * 1000000L;
    while (nanosleep(&left, &left) == -1 && errno == EINTR)
        ;
}
