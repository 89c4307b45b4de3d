/*
 * Stand-in for kernel32.dll, the Windows library that Skyline's Form1 declares as Lib "kernel32".
 * Only the members Skyline calls are here, acting on another Linux process: a handle is the
 * process id, and reads and writes go through process_vm_readv and process_vm_writev. Built as
 * libkernel32.so, which Mono finds for Lib "kernel32" beside Skyline.exe or on LD_LIBRARY_PATH.
 * Addresses are 32-bit, as Form1 declares them.
 */
#define _GNU_SOURCE
#include <errno.h>
#include <signal.h>
#include <stdint.h>
#include <sys/types.h>
#include <sys/uio.h>

/* A handle for the process id, or 0 where there is no such process. */
int OpenProcess(int dwDesiredAccess, int bInheritHandle, int dwProcessId)
{
    (void)dwDesiredAccess; (void)bInheritHandle;
    if (dwProcessId <= 0) return 0;
    return kill(dwProcessId, 0) == 0 || errno == EPERM ? dwProcessId : 0;
}

/* Copies nSize bytes between this process's buffer and the other's address; nonzero when all
 * of them were copied. */
static int copy_memory(int hProcess, int lpBaseAddress, void *lpBuffer, int nSize, int *lpNumberOfBytes, int write)
{
    struct iovec local = { lpBuffer, (size_t)nSize };
    struct iovec remote = { (void *)(uintptr_t)(uint32_t)lpBaseAddress, (size_t)nSize };
    ssize_t done = write ? process_vm_writev(hProcess, &local, 1, &remote, 1, 0)
                         : process_vm_readv(hProcess, &local, 1, &remote, 1, 0);
    if (lpNumberOfBytes) *lpNumberOfBytes = done < 0 ? 0 : (int)done;
    return done == nSize;
}

int ReadProcessMemory(int hProcess, int lpBaseAddress, void *lpBuffer, int nSize, int *lpNumberOfBytesRead)
{
    return copy_memory(hProcess, lpBaseAddress, lpBuffer, nSize, lpNumberOfBytesRead, 0);
}

int WriteProcessMemory(int hProcess, int lpBaseAddress, void *lpBuffer, int nSize, int *lpNumberOfBytesWritten)
{
    return copy_memory(hProcess, lpBaseAddress, lpBuffer, nSize, lpNumberOfBytesWritten, 1);
}

/* The stand-in game keeps its values in writable memory, so there is nothing to change. */
int VirtualProtectEx(int hProcess, int lpAddress, int dwSize, int flNewProtect, int *lpflOldProtect)
{
    (void)hProcess; (void)lpAddress; (void)dwSize;
    if (lpflOldProtect) *lpflOldProtect = flNewProtect;
    return 1;
}

/* A handle is only the process id, so there is nothing to release. */
int CloseHandle(int hObject)
{
    (void)hObject;
    return 1;
}
