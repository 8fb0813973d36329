/* Stand-in for the Windows API that Power NT calls (hid.dll, setupapi.dll, user32.dll,
 * powrprof.dll, and kernel32 CreateFileA when LD_PRELOADed). It is not Windows: it lists only
 * the HID device that a running UPS simulator publishes, and it records shutdown and hibernate
 * requests instead of carrying them out.
 *
 * Files, all in $POWERNT_STATE (default: the working folder):
 *   hid-device   written by the simulator while it runs in USB mode: one line
 *                "<device path> <vendor id> <product id> <input len> <output len>" (ids in hex)
 *   winapi.log   one line per ExitWindowsEx / SetSuspendState / RegisterDeviceNotification call
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>

typedef struct { uint32_t d1; uint16_t d2, d3; uint8_t d4[8]; } GUID;
typedef struct { int32_t cbSize; GUID guid; int32_t flags; void *reserved; } SP_DEVICE_INTERFACE_DATA;
typedef struct { int32_t size; uint16_t vendor, product, version; } HIDD_ATTRIBUTES;
typedef struct { int16_t usage, usagePage, inputLen, outputLen, featureLen, rest[27]; } HIDP_CAPS;

static const GUID hid_guid = {0x4d1e55b2, 0xf16f, 0x11cf, {0x88, 0xcb, 0x00, 0x11, 0x11, 0x00, 0x00, 0x30}};

static void state_path(char *out, size_t n, const char *name) {
    const char *dir = getenv("POWERNT_STATE");
    snprintf(out, n, "%s/%s", dir && *dir ? dir : ".", name);
}

static void record(const char *fmt, long a, long b, long c) {
    char path[1024], line[256];
    snprintf(line, sizeof line, fmt, a, b, c);
    fprintf(stderr, "winapi stand-in: %s\n", line);
    state_path(path, sizeof path, "winapi.log");
    FILE *f = fopen(path, "a");
    if (f) { fprintf(f, "%s\n", line); fclose(f); }
}

/* The published device, if the simulator runs in USB mode. */
typedef struct { char path[512]; unsigned vendor, product; int inLen, outLen; } DEVICE;

static int published(DEVICE *d) {
    char path[1024];
    state_path(path, sizeof path, "hid-device");
    FILE *f = fopen(path, "r");
    if (!f) return 0;
    int ok = fscanf(f, "%511s %x %x %d %d", d->path, &d->vendor, &d->product, &d->inLen, &d->outLen) == 5;
    fclose(f);
    return ok;
}

/* ---- hid.dll ---- */
void HidD_GetHidGuid(GUID *g) { *g = hid_guid; }

/* The handle is a file descriptor of the simulator's device; any open one answers for it. */
int HidD_GetAttributes(intptr_t handle, HIDD_ATTRIBUTES *a) {
    DEVICE d;
    if (handle < 0 || !published(&d)) return 0;
    a->vendor = d.vendor; a->product = d.product; a->version = 1;
    return 1;
}

int HidD_GetPreparsedData(intptr_t handle, void **data) { *data = (void *)1; return handle >= 0; }
int HidD_FreePreparsedData(void *data) { return 1; }

int HidP_GetCaps(void *data, HIDP_CAPS *caps) {
    DEVICE d;
    memset(caps, 0, sizeof *caps);
    if (!published(&d)) return 0;
    caps->usagePage = (int16_t)0xFF00; caps->usage = 1;
    caps->inputLen = d.inLen; caps->outputLen = d.outLen;
    return 0x110000; /* HIDP_STATUS_SUCCESS */
}

int HidD_FlushQueue(intptr_t handle) { return handle >= 0; }

/* ---- setupapi.dll ---- */
void *SetupDiGetClassDevsA(const GUID *g, const char *e, void *hwnd, int flags) { return (void *)1; }

int SetupDiEnumDeviceInterfaces(void *set, void *info, const GUID *g, int index, SP_DEVICE_INTERFACE_DATA *data) {
    DEVICE d;
    if (index != 0 || memcmp(g, &hid_guid, sizeof(GUID)) != 0 || !published(&d)) return 0;
    data->guid = hid_guid; data->flags = 1;
    return 1;
}

int SetupDiGetDeviceInterfaceDetailA(void *set, SP_DEVICE_INTERFACE_DATA *data, char *detail, int size, int *required, void *info) {
    DEVICE d;
    if (!published(&d)) return 0;
    int need = 4 + (int)strlen(d.path) + 1;
    if (required) *required = need;
    if (!detail || size < need) return 0;
    strcpy(detail + 4, d.path);
    return 1;
}

int SetupDiDestroyDeviceInfoList(void *set) { return 1; }

/* ---- user32.dll ---- */
void *RegisterDeviceNotificationA(void *hwnd, void *filter, int flags) {
    record("RegisterDeviceNotification type=%ld flags=%ld", filter ? *((int32_t *)filter + 1) : 0, flags, 0);
    return (void *)1;
}

int ExitWindowsEx(int flags, int reserved) {
    record("ExitWindowsEx flags=%ld reserved=%ld", flags, reserved, 0);
    return 1;
}

/* ---- powrprof.dll ---- */
long SetSuspendState(long hibernate, long force, long wakeup) {
    record("SetSuspendState hibernate=%ld force=%ld disablewake=%ld", hibernate, force, wakeup);
    return 1;
}
