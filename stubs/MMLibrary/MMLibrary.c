/* Stand-in for MMLibrary.dll, the Windows library of named shared memory that MMVb declares: a
   small Linux library with the same entry points, built to libMMLibrary.so beside the program.
   An area is a POSIX shared memory object of MM_AREA_SIZE bytes, mapped below 2 GiB since the
   callers keep its address in a 32-bit Integer. Its locks are open file description locks on one
   byte of the object each, so they hold across processes. */
#define _GNU_SOURCE
#include <errno.h>
#include <fcntl.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/mman.h>
#include <time.h>
#include <unistd.h>

#define MM_AREA_SIZE (512 * 1024)
#define MM_MAX_AREAS 64

#define MMLIBRARY_MEMORY_ALREADY_MAPPED ((int)0xEF24002D)
#define MMLIBRARY_MAP_FAILED ((int)0xEF240001)
#define MMLIBRARY_UNKNOWN_AREA ((int)0xEF240002)
#define MMLIBRARY_BAD_LOCK_MODE ((int)0xEF240003)
#define MMLIBRARY_LOCK_TIMEOUT ((int)0xEF240004)

#define MirMem_EXCLUSIVE_LOCK 1
#define MirMem_SHARED_LOCK 2
#define MirMem_UNLOCK 3

static struct { char *name; char *addr; int fd; } areas[MM_MAX_AREAS];
static int area_count;
static pthread_mutex_t areas_lock = PTHREAD_MUTEX_INITIALIZER;

int MMInit(int flags)
{
    (void)flags;
    return 0;
}

/* Maps the area of that name; the same name gives the same bytes in every process. The flag
   is not used. */
int MMMap(const char *name, int flag, int32_t *addr, uint32_t *size)
{
    char path[256];
    int i, fd, result = 0;
    void *p;

    (void)flag;
    pthread_mutex_lock(&areas_lock);
    for (i = 0; i < area_count && strcmp(areas[i].name, name) != 0; i++)
        ;
    if (i < area_count) {
        result = MMLIBRARY_MEMORY_ALREADY_MAPPED;
    } else if (area_count == MM_MAX_AREAS || snprintf(path, sizeof path, "/%s", name) >= (int)sizeof path
               || (fd = shm_open(path, O_RDWR | O_CREAT, 0666)) < 0) {
        result = MMLIBRARY_MAP_FAILED;
    } else if (ftruncate(fd, MM_AREA_SIZE) != 0
               || (p = mmap(NULL, MM_AREA_SIZE, PROT_READ | PROT_WRITE, MAP_SHARED | MAP_32BIT, fd, 0)) == MAP_FAILED) {
        close(fd);
        result = MMLIBRARY_MAP_FAILED;
    } else {
        areas[i].name = strdup(name);
        areas[i].addr = p;
        areas[i].fd = fd;
        area_count++;
    }
    if (result == 0 || result == MMLIBRARY_MEMORY_ALREADY_MAPPED) {
        *addr = (int32_t)(intptr_t)areas[i].addr;
        *size = MM_AREA_SIZE;
    }
    pthread_mutex_unlock(&areas_lock);
    return result;
}

/* Takes (mode 1 exclusive, 2 shared) or gives back (mode 3) lock number lockNumber of the area
   that starts at memoryArea, waiting at most timeout ms. */
int MMLock(int32_t memoryArea, unsigned char lockNumber, unsigned char lockMode, int32_t timeout)
{
    struct flock fl = { 0 };
    struct timespec ms = { 0, 1000000 };
    int i, fd = -1, waited;

    pthread_mutex_lock(&areas_lock);
    for (i = 0; i < area_count; i++)
        if ((int32_t)(intptr_t)areas[i].addr == memoryArea)
            fd = areas[i].fd;
    pthread_mutex_unlock(&areas_lock);
    if (fd < 0)
        return MMLIBRARY_UNKNOWN_AREA;
    if (lockMode == MirMem_EXCLUSIVE_LOCK)
        fl.l_type = F_WRLCK;
    else if (lockMode == MirMem_SHARED_LOCK)
        fl.l_type = F_RDLCK;
    else if (lockMode == MirMem_UNLOCK)
        fl.l_type = F_UNLCK;
    else
        return MMLIBRARY_BAD_LOCK_MODE;
    fl.l_whence = SEEK_SET;
    fl.l_start = lockNumber;
    fl.l_len = 1;
    for (waited = 0; fcntl(fd, F_OFD_SETLK, &fl) != 0; waited++) {
        if (errno != EAGAIN && errno != EACCES)
            return MMLIBRARY_BAD_LOCK_MODE;
        if (waited >= timeout)
            return MMLIBRARY_LOCK_TIMEOUT;
        nanosleep(&ms, NULL);
    }
    return 0;
}

/* Copies bytes from src to dest. A side is an address in an area, passed as an Integer (Mono
   widens it to 64 bits with the upper half 0), or a pointer to the caller's variable: either way
   the address itself. */
int MMCopy(uintptr_t src, uintptr_t dest, int32_t bytes)
{
    memmove((void *)dest, (const void *)src, bytes);
    return 0;
}

/* The text of a code, in memory that the caller's runtime frees. */
char *MMTranslateErrorCode(int code)
{
    switch (code) {
    case 0: return strdup("The operation succeeded.");
    case MMLIBRARY_MEMORY_ALREADY_MAPPED: return strdup("The memory area is already mapped.");
    case MMLIBRARY_MAP_FAILED: return strdup("The memory area could not be mapped.");
    case MMLIBRARY_UNKNOWN_AREA: return strdup("No memory area is mapped at that address.");
    case MMLIBRARY_BAD_LOCK_MODE: return strdup("The lock mode is not valid.");
    case MMLIBRARY_LOCK_TIMEOUT: return strdup("The lock was not had within the timeout.");
    default: return strdup("Unknown error code.");
    }
}
