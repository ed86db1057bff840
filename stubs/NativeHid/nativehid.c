/* Stand-in for the Windows DLLs the desk reader library (004 DesktopReader) calls: hid.dll,
 * setupapi.dll and its kernel32/user32 calls. Mapped with <dllmap> in DesktopReader.dll.config.
 * This machine has no HID device of the reader's kind: the device interface list of every class
 * is empty, device paths do not open, and the reader library searches quietly as on Windows with
 * no reader plugged in. Events and notification registrations are real (small) objects. */

#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <errno.h>

typedef int32_t BOOL;
typedef struct { uint32_t d1; uint16_t d2, d3; uint8_t d4[8]; } GUID;

#define INVALID_HANDLE_VALUE ((void *)(intptr_t)-1)
#define WAIT_OBJECT_0 0
#define WAIT_TIMEOUT 0x102
#define ERROR_NO_MORE_ITEMS 259
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6

/* ---- hid.dll ---- */

/* The HID device interface class. */
void HidD_GetHidGuid(GUID *guid)
{
    static const GUID hid = { 0x4D1E55B2, 0xF16F, 0x11CF, { 0x88, 0xCB, 0x00, 0x11, 0x11, 0x00, 0x00, 0x30 } };
    if (guid) *guid = hid;
}

/* No device handle can exist here, so every per-device query fails. */
BOOL HidD_GetAttributes(void *device, void *attributes) { (void)device; (void)attributes; errno = ERROR_INVALID_HANDLE; return 0; }
BOOL HidD_GetPreparsedData(void *device, void **data) { (void)device; if (data) *data = NULL; errno = ERROR_INVALID_HANDLE; return 0; }
BOOL HidD_FreePreparsedData(void *data) { return data != NULL; }
int32_t HidP_GetCaps(void *data, void *caps) { (void)data; (void)caps; return (int32_t)0xC0110001; /* HIDP_STATUS_INVALID_PREPARSED_DATA */ }
BOOL HidD_FlushQueue(void *device) { (void)device; errno = ERROR_INVALID_HANDLE; return 0; }

/* ---- setupapi.dll ---- */

struct devinfo_set { GUID class_guid; int count; };

static void *get_class_devs(const GUID *class_guid)
{
    struct devinfo_set *set = calloc(1, sizeof *set);
    if (!set) return INVALID_HANDLE_VALUE;
    if (class_guid) set->class_guid = *class_guid;
    set->count = 0; /* no present device of any interface class */
    return set;
}
void *SetupDiGetClassDevs(const GUID *g, void *e, void *w, int32_t f) { (void)e; (void)w; (void)f; return get_class_devs(g); }
void *SetupDiGetClassDevsA(const GUID *g, void *e, void *w, int32_t f) { (void)e; (void)w; (void)f; return get_class_devs(g); }
void *SetupDiGetClassDevsW(const GUID *g, void *e, void *w, int32_t f) { (void)e; (void)w; (void)f; return get_class_devs(g); }

BOOL SetupDiEnumDeviceInterfaces(void *set, void *info, const GUID *g, int32_t index, void *data)
{
    struct devinfo_set *s = set;
    (void)info; (void)g; (void)data;
    if (!s || s == INVALID_HANDLE_VALUE || index < 0 || index >= s->count) { errno = ERROR_NO_MORE_ITEMS; return 0; }
    return 0;
}

static BOOL get_detail(void *set, int32_t *required)
{
    (void)set;
    if (required) *required = 0;
    errno = ERROR_NO_MORE_ITEMS;
    return 0;
}
BOOL SetupDiGetDeviceInterfaceDetail(void *s, void *d, void *b, int32_t n, int32_t *r, void *i) { (void)d; (void)b; (void)n; (void)i; return get_detail(s, r); }
BOOL SetupDiGetDeviceInterfaceDetailA(void *s, void *d, void *b, int32_t n, int32_t *r, void *i) { (void)d; (void)b; (void)n; (void)i; return get_detail(s, r); }
BOOL SetupDiGetDeviceInterfaceDetailW(void *s, void *d, void *b, int32_t n, int32_t *r, void *i) { (void)d; (void)b; (void)n; (void)i; return get_detail(s, r); }

int32_t SetupDiDestroyDeviceInfoList(void *set)
{
    if (!set || set == INVALID_HANDLE_VALUE) { errno = ERROR_INVALID_HANDLE; return 0; }
    free(set);
    return 1;
}

/* ---- user32.dll ---- */

struct notification { void *window; };

static void *register_notification(void *window, void *filter)
{
    struct notification *n;
    if (!window || !filter) return NULL;
    n = calloc(1, sizeof *n);
    if (n) n->window = window;
    return n;
}
void *RegisterDeviceNotification(void *w, void *f, int32_t flags) { (void)flags; return register_notification(w, f); }
void *RegisterDeviceNotificationA(void *w, void *f, int32_t flags) { (void)flags; return register_notification(w, f); }
void *RegisterDeviceNotificationW(void *w, void *f, int32_t flags) { (void)flags; return register_notification(w, f); }

BOOL UnregisterDeviceNotification(void *handle)
{
    if (!handle) { errno = ERROR_INVALID_HANDLE; return 0; }
    free(handle);
    return 1;
}

/* ---- kernel32.dll ---- */

/* No device path exists on this machine. */
static void *create_file(void) { errno = ERROR_FILE_NOT_FOUND; return INVALID_HANDLE_VALUE; }
void *CreateFile(const void *n, int32_t a, int32_t s, void *sa, int32_t c, int32_t f, int32_t t) { (void)n; (void)a; (void)s; (void)sa; (void)c; (void)f; (void)t; return create_file(); }
void *CreateFileA(const void *n, int32_t a, int32_t s, void *sa, int32_t c, int32_t f, int32_t t) { (void)n; (void)a; (void)s; (void)sa; (void)c; (void)f; (void)t; return create_file(); }
void *CreateFileW(const void *n, int32_t a, int32_t s, void *sa, int32_t c, int32_t f, int32_t t) { (void)n; (void)a; (void)s; (void)sa; (void)c; (void)f; (void)t; return create_file(); }

#define EVENT_MAGIC 0x45564e54u
struct event { uint32_t magic; int manual_reset; volatile int signaled; };

static void *create_event(BOOL manual, BOOL initial)
{
    struct event *e = calloc(1, sizeof *e);
    if (!e) return NULL;
    e->magic = EVENT_MAGIC; e->manual_reset = manual; e->signaled = initial;
    return e;
}
void *CreateEvent(void *sa, BOOL m, BOOL i, const void *n) { (void)sa; (void)n; return create_event(m, i); }
void *CreateEventA(void *sa, BOOL m, BOOL i, const void *n) { (void)sa; (void)n; return create_event(m, i); }
void *CreateEventW(void *sa, BOOL m, BOOL i, const void *n) { (void)sa; (void)n; return create_event(m, i); }

/* Waits until the event is signaled or the time is up (nothing but a device would signal one). */
int32_t WaitForSingleObject(void *handle, int32_t ms)
{
    struct event *e = handle;
    int32_t waited = 0;
    if (!e || e->magic != EVENT_MAGIC) { errno = ERROR_INVALID_HANDLE; return -1; }
    for (;;) {
        if (e->signaled) { if (!e->manual_reset) e->signaled = 0; return WAIT_OBJECT_0; }
        if (ms >= 0 && waited >= ms) return WAIT_TIMEOUT;
        usleep(10000); waited += 10;
    }
}

BOOL CloseHandle(void *handle)
{
    struct event *e = handle;
    if (!e || handle == INVALID_HANDLE_VALUE || e->magic != EVENT_MAGIC) { errno = ERROR_INVALID_HANDLE; return 0; }
    e->magic = 0;
    free(e);
    return 1;
}

/* The handles these take only come from CreateFile, which opens no device here. */
BOOL ReadFile(void *h, void *b, int32_t n, int32_t *r, void *o) { (void)h; (void)b; (void)n; (void)o; if (r) *r = 0; errno = ERROR_INVALID_HANDLE; return 0; }
BOOL WriteFile(void *h, const void *b, int32_t n, int32_t *w, void *o) { (void)h; (void)b; (void)n; (void)o; if (w) *w = 0; errno = ERROR_INVALID_HANDLE; return 0; }
BOOL GetOverlappedResult(void *h, void *o, int32_t *n, BOOL w) { (void)h; (void)o; (void)w; if (n) *n = 0; errno = ERROR_INVALID_HANDLE; return 0; }
BOOL CancelIo(void *h) { (void)h; errno = ERROR_INVALID_HANDLE; return 0; }
