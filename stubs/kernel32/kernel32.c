/* Stand-in for the two kernel32.dll functions the project calls (GetWindowsDirectoryA and
   GetVersionEx), for Linux under Mono, where no Windows DLL can be had. The answers come from
   environment variables that point at this machine:
     WINDIR                 the Windows directory (an existing, writable folder, at most 29 chars)
     WINVER_PLATFORM        dwPlatformId      (default 2, the NT family)
     WINVER_MAJOR           dwMajorVersion    (default 5)
     WINVER_MINOR           dwMinorVersion    (default 1)
     WINVER_BUILD           dwBuildNumber     (default 2600)
     WINVER_CSD             szCSDVersion      (default "")
     WINVER_PRODUCTTYPE     wProductType      (default 1, a workstation)
     WINVER_SUITEMASK       wSuiteMask        (default 0)
   Mapped in by <dllmap dll="kernel32.dll" target="libkernel32.so" os="!windows"/>. */
#include <stdlib.h>
#include <string.h>
#include <stdint.h>

static int env_int(const char *name, int fallback)
{
    const char *v = getenv(name);
    return (v && *v) ? (int)strtol(v, NULL, 0) : fallback;
}

int GetWindowsDirectoryA(char *buffer, int size)
{
    const char *dir = getenv("WINDIR");
    int len;
    if (!dir || !*dir)
        return 0;
    len = (int)strlen(dir);
    if (len >= size)
        return len + 1;           /* too small: the size needed, as Windows answers */
    memcpy(buffer, dir, len + 1);
    return len;
}

/* OSVERSIONINFOEX: five 32-bit fields, szCSDVersion[128] of chars (1 byte, or 2 in the W form),
   then wServicePackMajor, wServicePackMinor, wSuiteMask (16 bit), wProductType, wReserved (8 bit).
   dwOSVersionInfoSize tells which form the caller passed. */
static int fill_version(uint8_t *info, int wide)
{
    int32_t *head = (int32_t *)info;
    int charSize = wide ? 2 : 1;
    int32_t size = head[0];
    const char *csd = getenv("WINVER_CSD");
    uint8_t *tail = info + 20 + 128 * charSize;
    int i;

    if (size != 20 + 128 * charSize + 8 && size != 20 + 128 * charSize)
        return 0;
    head[1] = env_int("WINVER_MAJOR", 5);
    head[2] = env_int("WINVER_MINOR", 1);
    head[3] = env_int("WINVER_BUILD", 2600);
    head[4] = env_int("WINVER_PLATFORM", 2);
    memset(info + 20, 0, 128 * charSize);
    for (i = 0; csd && csd[i] && i < 127; i++)
        info[20 + i * charSize] = (uint8_t)csd[i];
    if (size == 20 + 128 * charSize + 8) {
        uint16_t suite = (uint16_t)env_int("WINVER_SUITEMASK", 0);
        memset(tail, 0, 8);
        memcpy(tail + 4, &suite, 2);
        tail[6] = (uint8_t)env_int("WINVER_PRODUCTTYPE", 1);
    }
    return 1;
}

int GetVersionExA(void *info) { return fill_version(info, 0); }
int GetVersionExW(void *info) { return fill_version(info, 1); }
int GetVersionEx(void *info) { return fill_version(info, ((int32_t *)info)[0] == 20 + 256 + 8); }
