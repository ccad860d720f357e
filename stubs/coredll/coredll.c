/* Stand-in for Windows CE's coredll.dll: the local heap calls that MarshalPda makes
   (LocalAlloc, LocalFree, LocalReAlloc), handed on to the C heap. Mono loads it as
   libcoredll.so beside the program. */
#include <stdlib.h>
#include <string.h>
#include <stdint.h>

#define LMEM_ZEROINIT 0x40

void *LocalAlloc(int32_t flags, int32_t bytes)
{
    return (flags & LMEM_ZEROINIT) ? calloc(1, (size_t)bytes) : malloc((size_t)bytes);
}

void *LocalFree(void *mem)
{
    free(mem);
    return NULL;
}

void *LocalReAlloc(void *mem, int32_t bytes, int32_t flags)
{
    (void)flags;
    return realloc(mem, (size_t)bytes);
}
