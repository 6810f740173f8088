/*
 * Stand-in for Windows and the presenter's USB receiver, for running and testing SeldaNex off
 * Windows. Built into libhidstub.so; SeldaNex.exe.config maps hid.dll, setupapi.dll, kernel32 and
 * user32 to it under Mono. It exports only the Windows functions that the program declares and
 * simulates attached HIDs:
 *   SELDANEX_HID_DEVICES  attached devices as vendor:product pairs in decimal ("1247:52 1000:1"),
 *                         read at every enumeration and open; unset means none.
 *   SELDANEX_HID_LOG      file to which each feature and output report (as hex bytes), open,
 *                         close, register and unregister is appended as one line; stderr if unset.
 *   SELDANEX_HID_INPUT    file of input reports, one line of hex bytes a read, taken from the top;
 *                         with none left a read stays pending, and takes a line written later
 *                         (oldest read first, as a device's reports arrive) or is cancelled.
 * Every device reports input 6, output 5 and feature 8 bytes. Handles are small integers.
 */
#include <errno.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6
#define ERROR_INSUFFICIENT_BUFFER 122
#define ERROR_NO_MORE_ITEMS 259
#define ERROR_IO_PENDING 997
#define ERROR_DEVICE_NOT_CONNECTED 1167
#define STATUS_PENDING 0x103
#define STATUS_CANCELLED 0xC0000120
#define WAIT_TIMEOUT 0x102
#define MAX_HANDLES 4096
#define MAX_DEVICES 64

typedef struct { uint32_t d1; uint16_t d2, d3; uint8_t d4[8]; } GUID;
typedef struct { uintptr_t internal, internal_high; uint32_t offset, offset_high; intptr_t event; } OVERLAPPED;
typedef struct { uint32_t size; GUID guid; uint32_t flags; uintptr_t reserved; } INTERFACE_DATA;

enum kind { FREE, DEVICE, EVENT, INFOSET, NOTIFY };
typedef struct {
    enum kind kind;
    char path[128];
    int vendor, product, signaled;
    int count, ids[MAX_DEVICES][2];   /* an enumeration's snapshot of the attached devices */
} object;

static const GUID hid_guid = {0x4d1e55b2, 0xf16f, 0x11cf, {0x88, 0xcb, 0x00, 0x11, 0x11, 0x00, 0x00, 0x30}};
static object objects[MAX_HANDLES];
static struct { int device; long order; OVERLAPPED *overlapped; uint8_t *buffer; int size; } pending[MAX_HANDLES];
static long reads;   /* pending holds the reads waiting for input, in the order of their calls */
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static pthread_cond_t changed = PTHREAD_COND_INITIALIZER;
static char preparsed;

static int new_handle(enum kind kind)
{
    for (int h = 16; h < MAX_HANDLES; h++)
        if (objects[h].kind == FREE) {
            memset(&objects[h], 0, sizeof objects[h]);
            objects[h].kind = kind;
            return h;
        }
    return -1;
}

static object *get(intptr_t h, enum kind kind)
{
    if (h <= 0 || h >= MAX_HANDLES || objects[h].kind != kind) {
        errno = ERROR_INVALID_HANDLE;
        return NULL;
    }
    return &objects[h];
}

static void log_line(const char *what, const uint8_t *bytes, int n, const char *text)
{
    const char *name = getenv("SELDANEX_HID_LOG");
    FILE *f = name ? fopen(name, "a") : stderr;
    if (!f) return;
    fputs(what, f);
    for (int i = 0; i < n; i++) fprintf(f, " %02X", bytes[i]);
    if (text) fprintf(f, " %s", text);
    fputc('\n', f);
    if (f != stderr) fclose(f);
}

/* Reads SELDANEX_HID_DEVICES into ids; returns how many are attached. */
static int attached(int ids[MAX_DEVICES][2])
{
    const char *s = getenv("SELDANEX_HID_DEVICES");
    int n = 0, vendor, product, used;
    while (s && n < MAX_DEVICES && sscanf(s, " %d:%d%n", &vendor, &product, &used) == 2) {
        ids[n][0] = vendor;
        ids[n][1] = product;
        n++;
        s += used;
        while (*s == ',' || *s == ';') s++;
    }
    return n;
}

static int is_attached(int vendor, int product)
{
    int ids[MAX_DEVICES][2], n = attached(ids);
    for (int i = 0; i < n; i++)
        if (ids[i][0] == vendor && ids[i][1] == product) return 1;
    return 0;
}

static void signal_event(intptr_t h)
{
    object *e = get(h, EVENT);
    if (e) e->signaled = 1;
    pthread_cond_broadcast(&changed);
}

/* Takes the first line of the input file into buf; returns 0 when there is none. */
static int next_input(uint8_t *buf, int size)
{
    const char *name = getenv("SELDANEX_HID_INPUT");
    FILE *f = name ? fopen(name, "r") : NULL;
    char line[1024], *rest = NULL;
    size_t rest_len = 0;
    int found = 0;
    if (!f) return 0;
    while (!found && fgets(line, sizeof line, f)) {
        char *p = line;
        unsigned value;
        int used;
        memset(buf, 0, size);
        for (int i = 0; i < size && sscanf(p, " %2x%n", &value, &used) == 1; i++, p += used) {
            buf[i] = (uint8_t)value;
            found = 1;
        }
    }
    if (found) {
        FILE *r = open_memstream(&rest, &rest_len);
        int c;
        while ((c = fgetc(f)) != EOF) fputc(c, r);
        fclose(r);
    }
    fclose(f);
    if (found && (f = fopen(name, "w"))) {
        fwrite(rest, 1, rest_len, f);
        fclose(f);
    }
    free(rest);
    return found;
}

static void utf16_to_ascii(const uint16_t *s, char *out, int size)
{
    int i = 0;
    while (s && s[i] && i < size - 1) { out[i] = (char)s[i]; i++; }
    out[i] = 0;
}

/* ---- hid.dll ---- */

void HidD_GetHidGuid(GUID *guid) { *guid = hid_guid; }

uint8_t HidD_GetAttributes(int h, uint32_t *attributes)
{
    pthread_mutex_lock(&lock);
    object *d = get(h, DEVICE);
    if (d) {
        uint16_t *ids = (uint16_t *)(attributes + 1);
        ids[0] = (uint16_t)d->vendor;
        ids[1] = (uint16_t)d->product;
        ids[2] = 0x100;
        errno = 0;
    }
    pthread_mutex_unlock(&lock);
    return d != NULL;
}

uint8_t HidD_GetPreparsedData(int h, void **data)
{
    *data = &preparsed;
    return 1;
}

uint8_t HidD_FreePreparsedData(void *data) { return 1; }

int32_t HidP_GetCaps(void *data, uint16_t *caps)
{
    memset(caps, 0, 64);
    caps[2] = 6;
    caps[3] = 5;
    caps[4] = 8;
    return 0x110000;
}

uint8_t HidD_FlushQueue(int h) { return 1; }

uint8_t HidD_SetFeature(int h, const uint8_t *buffer, int length)
{
    pthread_mutex_lock(&lock);
    object *d = get(h, DEVICE);
    int sent = d && is_attached(d->vendor, d->product);
    if (sent) log_line("feature", buffer, length, NULL);
    else if (d) errno = ERROR_DEVICE_NOT_CONNECTED;
    pthread_mutex_unlock(&lock);
    return sent;
}

/* ---- setupapi.dll ---- */

intptr_t SetupDiGetClassDevsW(const GUID *guid, const uint16_t *enumerator, intptr_t parent, int flags)
{
    pthread_mutex_lock(&lock);
    int h = new_handle(INFOSET);
    if (h > 0) objects[h].count = attached(objects[h].ids);
    pthread_mutex_unlock(&lock);
    return h;
}

int SetupDiEnumDeviceInterfaces(intptr_t set, void *info, const GUID *guid, int index, INTERFACE_DATA *data)
{
    pthread_mutex_lock(&lock);
    object *s = get(set, INFOSET);
    int found = s && index >= 0 && index < s->count;
    if (found) {
        data->guid = hid_guid;
        data->flags = 1;
        data->reserved = (uintptr_t)index;
    } else if (s) errno = ERROR_NO_MORE_ITEMS;
    pthread_mutex_unlock(&lock);
    return found;
}

int SetupDiGetDeviceInterfaceDetailW(intptr_t set, INTERFACE_DATA *data, uint8_t *detail, int size, int *required, void *info)
{
    char path[128];
    int ok = 0;
    pthread_mutex_lock(&lock);
    object *s = get(set, INFOSET);
    if (s && data->reserved < (uintptr_t)s->count) {
        int i = (int)data->reserved, n;
        n = snprintf(path, sizeof path, "\\\\?\\hid#vid_%04x&pid_%04x#%d#{4d1e55b2-f16f-11cf-88cb-001111000030}",
                     s->ids[i][0], s->ids[i][1], i);
        if (required) *required = 4 + 2 * (n + 1);
        if (!detail || size < 4 + 2 * (n + 1)) errno = ERROR_INSUFFICIENT_BUFFER;
        else {
            uint16_t *out = (uint16_t *)(detail + 4);
            for (int c = 0; c <= n; c++) out[c] = (uint8_t)path[c];
            ok = 1;
        }
    }
    pthread_mutex_unlock(&lock);
    return ok;
}

int SetupDiDestroyDeviceInfoList(intptr_t set)
{
    pthread_mutex_lock(&lock);
    object *s = get(set, INFOSET);
    if (s) s->kind = FREE;
    pthread_mutex_unlock(&lock);
    return s != NULL;
}

/* ---- kernel32 ---- */

int CreateFileW(const uint16_t *name, int access, int share, void *security, int disposition, int flags, int template_file)
{
    char path[128];
    int vendor, product, h = -1;
    utf16_to_ascii(name, path, sizeof path);
    pthread_mutex_lock(&lock);
    if (sscanf(path, "\\\\?\\hid#vid_%4x&pid_%4x", &vendor, &product) == 2 && is_attached(vendor, product)
        && (h = new_handle(DEVICE)) > 0) {
        strcpy(objects[h].path, path);
        objects[h].vendor = vendor;
        objects[h].product = product;
        log_line("open", NULL, 0, path);
        errno = 0;
    } else errno = ERROR_FILE_NOT_FOUND;
    pthread_mutex_unlock(&lock);
    return h;
}

static void finish(int i, uintptr_t status)
{
    pending[i].device = 0;
    pending[i].overlapped->internal = status;
    pending[i].overlapped->internal_high = status ? 0 : (uintptr_t)pending[i].size;
    signal_event(pending[i].overlapped->event);
}

static void cancel(int h)
{
    for (int i = 0; i < MAX_HANDLES; i++)
        if (pending[i].device == h) finish(i, STATUS_CANCELLED);
}

/* Hands the queued input reports to the waiting reads, oldest first. */
static void deliver(void)
{
    for (;;) {
        int oldest = -1;
        for (int i = 0; i < MAX_HANDLES; i++)
            if (pending[i].device && (oldest < 0 || pending[i].order < pending[oldest].order)) oldest = i;
        if (oldest < 0 || !next_input(pending[oldest].buffer, pending[oldest].size)) return;
        finish(oldest, 0);
    }
}

int CloseHandle(int h)
{
    pthread_mutex_lock(&lock);
    object *o = h > 0 && h < MAX_HANDLES && objects[h].kind != FREE ? &objects[h] : NULL;
    if (o && o->kind == DEVICE) {
        cancel(h);
        log_line("close", NULL, 0, o->path);
    }
    if (o) o->kind = FREE;
    else errno = ERROR_INVALID_HANDLE;
    pthread_mutex_unlock(&lock);
    return o != NULL;
}

int ReadFile(int h, uint8_t *buffer, int size, int *read, OVERLAPPED *overlapped)
{
    int done = 0;
    pthread_mutex_lock(&lock);
    object *d = get(h, DEVICE);
    if (d && !is_attached(d->vendor, d->product)) errno = ERROR_DEVICE_NOT_CONNECTED;
    else if (d && overlapped) {
        for (int i = 0; i < MAX_HANDLES; i++)
            if (!pending[i].device) {
                overlapped->internal = STATUS_PENDING;
                pending[i].device = h;
                pending[i].order = ++reads;
                pending[i].overlapped = overlapped;
                pending[i].buffer = buffer;
                pending[i].size = size;
                break;
            }
        deliver();
        done = overlapped->internal == 0;
        if (done) *read = size;
        errno = done ? 0 : ERROR_IO_PENDING;
    }
    pthread_mutex_unlock(&lock);
    return done;
}

int WriteFile(int h, const uint8_t *buffer, int size, int *written, void *overlapped)
{
    pthread_mutex_lock(&lock);
    object *d = get(h, DEVICE);
    int sent = d && is_attached(d->vendor, d->product);
    if (sent) {
        log_line("output", buffer, size, NULL);
        *written = size;
    } else if (d) errno = ERROR_DEVICE_NOT_CONNECTED;
    pthread_mutex_unlock(&lock);
    return sent;
}

int CancelIo(int h)
{
    pthread_mutex_lock(&lock);
    object *d = get(h, DEVICE);
    if (d) cancel(h);
    pthread_mutex_unlock(&lock);
    return d != NULL;
}

int CreateEventW(void *security, int manual_reset, int initial_state, const uint16_t *name)
{
    pthread_mutex_lock(&lock);
    int h = new_handle(EVENT);
    if (h > 0) objects[h].signaled = initial_state;
    pthread_mutex_unlock(&lock);
    return h;
}

static long long now_ms(void)
{
    struct timespec t;
    clock_gettime(CLOCK_REALTIME, &t);
    return t.tv_sec * 1000LL + t.tv_nsec / 1000000;
}

int WaitForSingleObject(int h, int milliseconds)
{
    long long until = now_ms() + milliseconds;
    int result = WAIT_TIMEOUT;
    pthread_mutex_lock(&lock);
    for (;;) {
        object *e = get(h, EVENT);
        if (!e) { result = -1; break; }
        deliver();
        if (e->signaled) { result = 0; break; }
        long long left = until - now_ms();
        if (milliseconds != -1 && left <= 0) break;
        /* looks for new input every 10 ms */
        long long step = now_ms() + (milliseconds == -1 || left > 10 ? 10 : left);
        struct timespec t = { step / 1000, (step % 1000) * 1000000L };
        pthread_cond_timedwait(&changed, &lock, &t);
    }
    pthread_mutex_unlock(&lock);
    return result;
}

/* ---- user32 ---- */

intptr_t RegisterDeviceNotificationW(intptr_t window, void *filter, int flags)
{
    pthread_mutex_lock(&lock);
    int h = new_handle(NOTIFY);
    log_line("register", NULL, 0, NULL);
    pthread_mutex_unlock(&lock);
    return h;
}

int UnregisterDeviceNotification(intptr_t h)
{
    pthread_mutex_lock(&lock);
    object *n = get(h, NOTIFY);
    if (n) {
        n->kind = FREE;
        log_line("unregister", NULL, 0, NULL);
    }
    pthread_mutex_unlock(&lock);
    return n != NULL;
}

int OpenIcon(intptr_t window) { return 1; }

int SetForegroundWindow(intptr_t window) { return 1; }
