/* Stand-in for Windows CE's CoreDll.dll (the device library), which no machine here has.
 * Mono maps CoreDll.dll and coredll.dll to this library through the dllmap entries in the
 * .config files of the assemblies that call it. The device ID is derived from this machine's
 * own identity (/etc/machine-id, else the host name), so it is the same at every start. */
#include <errno.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <unistd.h>

#define IOCTL_HAL_GET_DEVICEID 0x01010054
#define ERROR_NOT_SUPPORTED 50
#define ERROR_INSUFFICIENT_BUFFER 122
#define ID_PART 8 /* bytes of the preset ID and of the platform ID */

static size_t machine_identity(char *buf, size_t size)
{
    size_t n = 0;
    FILE *f = fopen("/etc/machine-id", "r");
    if (f) {
        n = fread(buf, 1, size - 1, f);
        fclose(f);
    }
    while (n > 0 && (buf[n - 1] == '\n' || buf[n - 1] == '\r'))
        n--;
    if (n == 0 && gethostname(buf, size - 1) == 0)
        n = strnlen(buf, size - 1);
    buf[n] = '\0';
    return n;
}

/* FNV-1a over the identity, the extra data and a salt, one byte of output per salt. */
static uint8_t id_byte(const char *id, size_t idlen, const uint8_t *extra, size_t extralen, uint32_t salt)
{
    uint64_t h = 1469598103934665603ULL;
    size_t i;
    for (i = 0; i < idlen; i++)
        h = (h ^ (uint8_t)id[i]) * 1099511628211ULL;
    for (i = 0; i < extralen; i++)
        h = (h ^ extra[i]) * 1099511628211ULL;
    for (i = 0; i < 4; i++)
        h = (h ^ ((salt >> (8 * i)) & 0xff)) * 1099511628211ULL;
    return (uint8_t)(h ^ (h >> 32) ^ (h >> 56));
}

static void put_dword(uint8_t *p, uint32_t v)
{
    memcpy(p, &v, 4);
}

int KernelIoControl(int code, void *inbuf, int insize, uint8_t *outbuf, int outsize, int *returned)
{
    const uint32_t header = 20, total = header + 2 * ID_PART;
    char id[256];
    size_t idlen, i;
    (void)inbuf;
    (void)insize;
    if (code != IOCTL_HAL_GET_DEVICEID) {
        errno = ERROR_NOT_SUPPORTED;
        return 0;
    }
    if (outbuf == NULL || outsize < (int)total) {
        if (outbuf != NULL && outsize >= 4)
            put_dword(outbuf, total);
        errno = ERROR_INSUFFICIENT_BUFFER;
        return 0;
    }
    idlen = machine_identity(id, sizeof id);
    put_dword(outbuf, total);
    put_dword(outbuf + 4, header);
    put_dword(outbuf + 8, ID_PART);
    put_dword(outbuf + 12, header + ID_PART);
    put_dword(outbuf + 16, ID_PART);
    for (i = 0; i < 2 * ID_PART; i++)
        outbuf[header + i] = id_byte(id, idlen, NULL, 0, (uint32_t)i);
    if (returned)
        *returned = (int)total;
    return 1;
}

int GetDeviceUniqueID(const uint8_t *appdata, int appsize, int version, uint8_t *out, int *outsize)
{
    char id[256];
    size_t idlen = machine_identity(id, sizeof id);
    int i;
    (void)version;
    if (out == NULL || outsize == NULL || *outsize < 20) {
        if (outsize)
            *outsize = 20;
        return ERROR_INSUFFICIENT_BUFFER;
    }
    for (i = 0; i < 20; i++)
        out[i] = id_byte(id, idlen, appdata, appsize > 0 ? (size_t)appsize : 0, (uint32_t)(100 + i));
    *outsize = 20;
    return 0;
}

/* Says on stderr which sound it was asked for; true when that file exists. */
int PlaySound(const char *sound, void *module, int flags)
{
    char path[4096];
    size_t i;
    (void)module;
    (void)flags;
    if (sound == NULL)
        return 0;
    strncpy(path, sound, sizeof path - 1);
    path[sizeof path - 1] = '\0';
    for (i = 0; path[i]; i++)
        if (path[i] == '\\')
            path[i] = '/';
    fprintf(stderr, "PlaySound: %s\n", path);
    return access(path, F_OK) == 0;
}
