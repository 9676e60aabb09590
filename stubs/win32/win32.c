/* Stand-in for the two Windows API functions the program declares with Declare: GetTickCount
 * from kernel32 and LockWindowUpdate from user32. Built as libkernel32.so and libuser32.so, which
 * Mono loads for "kernel32" and "user32.dll" from the program's directory. */
#include <stdint.h>
#include <time.h>

#ifdef KERNEL32
/* Milliseconds since boot, wrapping as a 32-bit value like the original. */
int32_t GetTickCount(void)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    return (int32_t)(uint32_t)((uint64_t)now.tv_sec * 1000u + (uint64_t)now.tv_nsec / 1000000u);
}
#endif

#ifdef USER32
/* Window redrawing is left to Mono's own forms, so locking does nothing and reports success. */
int32_t LockWindowUpdate(void *hWndLock)
{
    (void)hWndLock;
    return 1;
}
#endif
