/* Stand-in for the Windows API that Power NT calls (hid.dll, setupapi.dll, user32.dll,
 * powrprof.dll, and kernel32 CreateFileA when LD_PRELOADed) and for a serial port's modem lines.
 * It is not Windows: it lists only the HID device that a running UPS simulator publishes, and it
 * records shutdown and hibernate requests instead of carrying them out.
 *
 * Files, all in $POWERNT_STATE (default: the working folder):
 *   hid-device   written by the simulator while it runs in USB mode: one line
 *                "<device path> <vendor id> <product id> <input len> <output len>" (ids in hex)
 *   nobreak.ini  the simulator's state: the serial lines read CTS and DCD from it and write RTS
 *                and DTR into it
 *   winapi.log   one line per ExitWindowsEx / SetSuspendState / RegisterDeviceNotification call
 *   suspend-fails  when it exists, SetSuspendState fails
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <pthread.h>
#include <unistd.h>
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


int ExitWindowsEx(int flags, int reserved) {
    record("ExitWindowsEx flags=%ld reserved=%ld", flags, reserved, 0);
    return 1;
}

/* ---- powrprof.dll ---- */
/* Succeeds unless the file suspend-fails exists in the state folder, as on a machine that cannot
 * hibernate. */
long SetSuspendState(long hibernate, long force, long wakeup) {
    char path[1024];
    record("SetSuspendState hibernate=%ld force=%ld disablewake=%ld", hibernate, force, wakeup);
    state_path(path, sizeof path, "suspend-fails");
    return access(path, F_OK) == 0 ? 0 : 1;
}

/* ---- kernel32 CreateFileA ----
 * Mono's FileStream accepts only handles that Mono opened itself, so the path is opened through
 * the runtime's own System.IO.File.Open, with the caller's share mode, and its handle is taken over
 * from the FileStream. */
typedef void *(*mono_fn)();
static char hid_fds[1024];
static char *hid_paths[1024];
#define MONO(name) ((mono_fn)dlsym(RTLD_DEFAULT, #name))

static void *invoke(void *method, void *obj, void **args) {
    void *exc = NULL;
    void *ret = MONO(mono_runtime_invoke)(method, obj, args, &exc);
    return exc ? NULL : ret;
}

static intptr_t open_through_mono(const char *path, int access, int share) {
    void *corlib = MONO(mono_get_corlib)();
    if (!corlib) return -1;
    void *file = MONO(mono_class_from_name)(corlib, "System.IO", "File");
    void *open = MONO(mono_class_get_method_from_name)(file, "Open", 4);
    int mode = 3; /* FileMode.Open */
    int fileAccess = (access & 0x40000000) ? ((access & 0x80000000) ? 3 : 2) : 1; /* ReadWrite, Write, Read */
    share &= 7; /* FILE_SHARE_READ, _WRITE and _DELETE have FileShare's values */
    void *args[4] = {MONO(mono_string_new)(MONO(mono_domain_get)(), path), &mode, &fileAccess, &share};
    void *stream = invoke(open, NULL, args);
    if (!stream) return -1;
    void *handle = invoke(MONO(mono_class_get_method_from_name)(MONO(mono_object_get_class)(stream), "get_SafeFileHandle", 0), stream, NULL);
    void *safeHandle = MONO(mono_class_from_name)(corlib, "System.Runtime.InteropServices", "SafeHandle");
    intptr_t value = *(intptr_t *)MONO(mono_object_unbox)(invoke(MONO(mono_class_get_method_from_name)(safeHandle, "DangerousGetHandle", 0), handle, NULL));
    void *gc = MONO(mono_class_from_name)(corlib, "System", "GC");
    void *suppress[1] = {stream};
    invoke(MONO(mono_class_get_method_from_name)(gc, "SuppressFinalize", 1), NULL, suppress);
    invoke(MONO(mono_class_get_method_from_name)(safeHandle, "SetHandleAsInvalid", 0), handle, NULL);
    if (value >= 0 && value < 1024) { hid_fds[value] = 1; free(hid_paths[value]); hid_paths[value] = strdup(path); }
    return value;
}

/* A P/Invoke call runs in GC-safe mode; the runtime is entered again before it is called. */
intptr_t CreateFileA(const char *path, int access, int share, void *security, int disposition, int flags, void *template) {
    if (!path) return -1;
    void *stack;
    void *cookie = MONO(mono_threads_enter_gc_unsafe_region)(&stack);
    intptr_t value = open_through_mono(path, access, share);
    MONO(mono_threads_exit_gc_unsafe_region)(cookie, &stack);
    return value;
}

/* Windows fails a read from a HID device that has gone away; a pseudo-terminal whose simulator
 * has closed it reads as end of file instead, so on the devices opened above that becomes EIO. */
ssize_t read(int fd, void *buf, size_t count) {
    static ssize_t (*real)(int, void *, size_t);
    if (!real) real = (ssize_t (*)(int, void *, size_t))dlsym(RTLD_NEXT, "read");
    ssize_t r = real(fd, buf, count);
    if (r == 0 && count > 0 && fd >= 0 && fd < 1024 && hid_fds[fd]) { errno = EIO; return -1; }
    return r;
}

int close(int fd) {
    static int (*real)(int);
    if (!real) real = (int (*)(int))dlsym(RTLD_NEXT, "close");
    if (fd >= 0 && fd < 1024) { hid_fds[fd] = 0; free(hid_paths[fd]); hid_paths[fd] = NULL; }
    return real(fd);
}

/* On Windows a device never becomes a process's controlling terminal. A pseudo-terminal opened by
 * a session leader (the program started under setsid, as from a launcher) would, and the program
 * would die of SIGHUP when the simulator closes it; so no open here makes one. */
int open(const char *path, int flags, ...) {
    static int (*real)(const char *, int, ...);
    mode_t mode = 0;
    if (flags & (O_CREAT | O_TMPFILE)) {
        va_list ap;
        va_start(ap, flags);
        mode = va_arg(ap, mode_t);
        va_end(ap);
    }
    if (!real) real = (int (*)(const char *, int, ...))dlsym(RTLD_NEXT, "open");
    return real(path, flags | O_NOCTTY, mode);
}

/* ---- serial lines ----
 * A pseudo-terminal has no modem lines, so TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC fail on it. For a
 * terminal where they fail, CTS and DCD come from nobreak.ini (high while the UPS is on and has
 * neither mains failure nor low battery), and RTS and DTR are written into it. */
static int read_key(const char *key, int fallback) {
    char path[1024], line[256];
    size_t n = strlen(key);
    int value = fallback;
    state_path(path, sizeof path, "nobreak.ini");
    FILE *f = fopen(path, "r");
    if (!f) return fallback;
    while (fgets(line, sizeof line, f))
        if (strncmp(line, key, n) == 0 && line[n] == '=') value = atoi(line + n + 1);
    fclose(f);
    return value;
}

static void write_lines(int rts, int dtr) {
    char path[1024], temp[1100], line[512];
    if (read_key("rts", -1) == rts && read_key("dtr", -1) == dtr) return;
    state_path(path, sizeof path, "nobreak.ini");
    snprintf(temp, sizeof temp, "%s.lines", path);
    FILE *in = fopen(path, "r"), *out = fopen(temp, "w");
    if (!out) { if (in) fclose(in); return; }
    while (in && fgets(line, sizeof line, in))
        if (strncmp(line, "rts=", 4) != 0 && strncmp(line, "dtr=", 4) != 0) fputs(line, out);
    fprintf(out, "rts=%d\ndtr=%d\n", rts, dtr);
    if (in) fclose(in);
    fclose(out);
    rename(temp, path);
}

int ioctl(int fd, unsigned long request, ...) {
    static int (*real)(int, unsigned long, void *);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real) real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, request, arg);
    if (r == 0 || (request != TIOCMGET && request != TIOCMSET && request != TIOCMBIS && request != TIOCMBIC) || !isatty(fd))
        return r;
    int lines = (read_key("rts", 0) ? TIOCM_RTS : 0) | (read_key("dtr", 0) ? TIOCM_DTR : 0);
    int *bits = (int *)arg;
    switch (request) {
    case TIOCMGET:
        if (read_key("ligado", 0) && !read_key("falha_rede", 0)) lines |= TIOCM_CTS;
        if (read_key("ligado", 0) && !read_key("bateria_baixa", 0)) lines |= TIOCM_CAR;
        *bits = lines;
        return 0;
    case TIOCMSET: lines = *bits; break;
    case TIOCMBIS: lines |= *bits; break;
    case TIOCMBIC: lines &= ~*bits; break;
    }
    write_lines((lines & TIOCM_RTS) != 0, (lines & TIOCM_DTR) != 0);
    errno = 0;
    return 0;
}

/* ---- user32.dll ----
 * RegisterDeviceNotification: when the program writes to the simulator's device after it has
 * gone away, WM_DEVICECHANGE with DBT_DEVICEREMOVECOMPLETE and a DEV_BROADCAST_DEVICEINTERFACE
 * that names the device is posted to the registered window through the runtime's own message
 * queue, as Windows announces a removed device. */
static void *notify_hwnd;

static void post_removal(const char *path) {
    size_t size = 28 + strlen(path) + 1;
    char *filter = calloc(1, size); /* kept: the window reads it after this returns */
    *(int32_t *)filter = (int32_t)size;
    *(int32_t *)(filter + 4) = 5; /* DBT_DEVTYP_DEVICEINTERFACE */
    memcpy(filter + 12, &hid_guid, sizeof hid_guid);
    strcpy(filter + 28, path);
    void *stack;
    void *cookie = MONO(mono_threads_enter_gc_unsafe_region)(&stack);
    void *xplat = MONO(mono_class_from_name)(MONO(mono_image_loaded)("System.Windows.Forms"), "System.Windows.Forms", "XplatUI");
    int msg = 0x219; /* WM_DEVICECHANGE */
    intptr_t event = 0x8004, lparam = (intptr_t)filter;
    void *args[4] = {&notify_hwnd, &msg, &event, &lparam};
    invoke(MONO(mono_class_get_method_from_name)(xplat, "PostMessage", 4), NULL, args);
    MONO(mono_threads_exit_gc_unsafe_region)(cookie, &stack);
}

ssize_t write(int fd, const void *buf, size_t count) {
    static ssize_t (*real)(int, const void *, size_t);
    if (!real) real = (ssize_t (*)(int, const void *, size_t))dlsym(RTLD_NEXT, "write");
    ssize_t r = real(fd, buf, count);
    if (r < 0 && errno == EIO && fd >= 0 && fd < 1024 && hid_paths[fd] && notify_hwnd) {
        post_removal(hid_paths[fd]);
        free(hid_paths[fd]);
        hid_paths[fd] = NULL;
        errno = EIO;
    }
    return r;
}

void *RegisterDeviceNotificationA(void *hwnd, void *filter, int flags) {
    record("RegisterDeviceNotification type=%ld flags=%ld", filter ? *((int32_t *)filter + 1) : 0, flags, 0);
    notify_hwnd = hwnd;
    return (void *)1;
}
