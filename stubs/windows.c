/*
 * Stand-in for the two Windows system calls UsageStatistics makes, which Linux lacks:
 * RtlGetVersion (ntdll) and GetNativeSystemInfo (kernel32). Built as libntdll.so and
 * libkernel32.so, it fills their structures from uname and sysconf.
 */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <sys/utsname.h>
#include <unistd.h>

typedef struct {
    uint32_t dwOSVersionInfoSize, dwMajorVersion, dwMinorVersion, dwBuildNumber, dwPlatformId;
    uint16_t szCSDVersion[128];
} OSVERSIONINFOW;

typedef struct {
    uint16_t wProcessorArchitecture, wReserved;
    uint32_t dwPageSize;
    void *lpMinimumApplicationAddress, *lpMaximumApplicationAddress;
    uintptr_t dwActiveProcessorMask;
    uint32_t dwNumberOfProcessors, dwProcessorType, dwAllocationGranularity;
    uint16_t wProcessorLevel, wProcessorRevision;
} SYSTEM_INFO;

/* The kernel's release, such as "6.1.0", gives the major, minor and build numbers. A size other
   than the wide structure's is refused with STATUS_INVALID_PARAMETER, and nothing is filled. */
int32_t RtlGetVersion(OSVERSIONINFOW *Info)
{
    struct utsname Name;
    char *Next;
    if (Info->dwOSVersionInfoSize != sizeof *Info) return (int32_t)0xC000000D;
    uname(&Name);
    Info->dwMajorVersion = strtoul(Name.release, &Next, 10);
    Info->dwMinorVersion = *Next == '.' ? strtoul(Next + 1, &Next, 10) : 0;
    Info->dwBuildNumber = *Next == '.' ? strtoul(Next + 1, NULL, 10) : 0;
    Info->dwPlatformId = 2;
    memset(Info->szCSDVersion, 0, sizeof Info->szCSDVersion);
    return 0;
}

/* The machine's name gives the architecture: 9 for x64, 6 for IA64, else 0. */
void GetNativeSystemInfo(SYSTEM_INFO *Info)
{
    struct utsname Name;
    uname(&Name);
    memset(Info, 0, sizeof *Info);
    Info->wProcessorArchitecture = !strcmp(Name.machine, "x86_64") ? 9 : !strcmp(Name.machine, "ia64") ? 6 : 0;
    Info->dwPageSize = Info->dwAllocationGranularity = (uint32_t)sysconf(_SC_PAGESIZE);
    Info->dwNumberOfProcessors = (uint32_t)sysconf(_SC_NPROCESSORS_ONLN);
}
