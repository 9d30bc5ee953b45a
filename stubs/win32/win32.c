/*
 * win32.c - a plain stand-in for the Windows DLLs newstm32 calls (user32, kernel32,
 * setupapi, hid) and for the USB-HID LED sign behind them, so that the program runs
 * under Mono on Linux.
 *
 * It is not Windows and not the sign's firmware: it exports only the functions the
 * program's Declares use (Module1.vb, MainForm.vb, FXYL1.vb, FileIO.vb, Hid.vb,
 * DeviceManagement.vb), with the argument and structure layouts those Declares
 * marshal on a 64-bit machine, and does what the program needs from each:
 *
 *   user32    SendMessageA (EM_FORMATRANGE draws nothing and returns 0),
 *             SystemParametersInfoA, GetSystemMenu, GetMenuItemCount, RemoveMenu,
 *             RegisterDeviceNotificationA, UnregisterDeviceNotification
 *   kernel32  GetSystemDefaultLCID (from LC_ALL / LC_MESSAGES / LANG), CreateFileA,
 *             ReadFile, WriteFile, CloseHandle, CreateEventA, WaitForSingleObject,
 *             CancelIo, GetOverlappedResult
 *   setupapi  SetupDiGetClassDevsA, SetupDiEnumDeviceInterfaces,
 *             SetupDiGetDeviceInterfaceDetailA, SetupDiDestroyDeviceInfoList
 *   hid       HidD_GetHidGuid, HidD_GetAttributes, HidD_GetPreparsedData, HidP_GetCaps,
 *             HidD_FreePreparsedData, HidD_GetNumInputBuffers, HidD_FlushQueue
 *
 * The only device is the sign: one HID interface, VID 204C PID 4359, 65-byte input and
 * output reports (report id 0, then 64 payload bytes). Each output report is answered
 * by exactly one input report, queued when the output report is written and handed to
 * the next (or an already waiting) ReadFile:
 *   4C 43 59 F2 (query)            -> CC 57 01 00 00 40 20      (version 1.0, 64 x 32)
 *   4C 43 59 DD (start)            -> 4C 43 59 DD 20 20 20 20   a new received program
 *   any 64 bytes while receiving   -> 4C 43 59 <count> 20 20 20 20, bytes appended
 *   4C 43 59 99 + zeros (end)      -> 4C 43 59 CC   the program is written to the file
 *                                     named by LEDSIGN_OUT, else ./ledsign.bin
 * The count is the number of data packets so far, low byte. Outside a program, 4C 43 59 99
 * is still answered 4C 43 59 CC (no file written) and anything else other than a query or
 * start gets an input report of zeros. With LEDSIGN=off no sign is attached.
 *
 * Handles are numbers from 0x7E000000 up, never file descriptors: Mono's SafeFileHandle
 * closes a handle with its own close(), which then only fails with EBADF. Failing calls
 * leave a Windows error code in errno (successful ones 0), which Mono hands to
 * Marshal.GetLastWin32Error.
 *
 * Build: stubs/win32/build.sh [output folder]
 */

#include <errno.h>
#include <pthread.h>
#include <stddef.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>

#define EXPORT __attribute__((visibility("default")))

typedef int32_t BOOL;
typedef uint32_t DWORD;
typedef void *HANDLE;

#define INVALID_HANDLE_VALUE ((HANDLE)(intptr_t)-1)

/* Windows error codes, left in errno */
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_PATH_NOT_FOUND 3
#define ERROR_ACCESS_DENIED 5
#define ERROR_INVALID_HANDLE 6
#define ERROR_INVALID_PARAMETER 87
#define ERROR_INSUFFICIENT_BUFFER 122
#define ERROR_NO_MORE_ITEMS 259
#define ERROR_OPERATION_ABORTED 995
#define ERROR_IO_INCOMPLETE 996
#define ERROR_IO_PENDING 997
#define ERROR_INVALID_USER_BUFFER 1784

#define STATUS_SUCCESS 0x00000000u
#define STATUS_PENDING 0x00000103u
#define STATUS_CANCELLED 0xC0000120u

#define GENERIC_READ 0x80000000u
#define GENERIC_WRITE 0x40000000u
#define FILE_FLAG_OVERLAPPED 0x40000000u

#define WAIT_OBJECT_0 0x00000000u
#define WAIT_TIMEOUT 0x00000102u
#define WAIT_FAILED 0xFFFFFFFFu
#define INFINITE 0xFFFFFFFFu

#define DIGCF_DEVICEINTERFACE 0x10u
#define SPINT_ACTIVE 1u

#define HIDP_STATUS_SUCCESS 0x00110000
#define HIDP_STATUS_INVALID_PREPARSED_DATA ((int32_t)0xC0110001u)


/* ---- Windows structures, as the Declares marshal them ---- */

typedef struct {
    uint32_t Data1;
    uint16_t Data2;
    uint16_t Data3;
    uint8_t Data4[8];
} GUID;

typedef struct {
    uintptr_t Internal;
    uintptr_t InternalHigh;
    DWORD Offset;
    DWORD OffsetHigh;
    HANDLE hEvent;
} OVERLAPPED;

typedef struct {
    DWORD cbSize;
    GUID InterfaceClassGuid;
    DWORD Flags;
    uintptr_t Reserved;
} SP_DEVICE_INTERFACE_DATA;

typedef struct {
    DWORD cbSize;
    char DevicePath[1];
} SP_DEVICE_INTERFACE_DETAIL_DATA_A;

typedef struct {
    uint32_t Size;
    uint16_t VendorID;
    uint16_t ProductID;
    uint16_t VersionNumber;
} HIDD_ATTRIBUTES;

typedef struct {
    uint16_t Usage;
    uint16_t UsagePage;
    uint16_t InputReportByteLength;
    uint16_t OutputReportByteLength;
    uint16_t FeatureReportByteLength;
    uint16_t Reserved[17];
    uint16_t NumberLinkCollectionNodes;
    uint16_t NumberInputButtonCaps;
    uint16_t NumberInputValueCaps;
    uint16_t NumberInputDataIndices;
    uint16_t NumberOutputButtonCaps;
    uint16_t NumberOutputValueCaps;
    uint16_t NumberOutputDataIndices;
    uint16_t NumberFeatureButtonCaps;
    uint16_t NumberFeatureValueCaps;
    uint16_t NumberFeatureDataIndices;
} HIDP_CAPS;

typedef struct {
    DWORD dbch_size;
    DWORD dbch_devicetype;
    DWORD dbch_reserved;
} DEV_BROADCAST_HDR;

/* ---- the sign ---- */

#define SIGN_VID 0x204C
#define SIGN_PID 0x4359
#define SIGN_VERSION 0x0100
#define REPORT_LEN 65 /* report id + 64 payload bytes */
#define PAYLOAD_LEN 64
#define INPUT_BUFFERS 32 /* HidD_GetNumInputBuffers: the Windows default */

static const GUID hid_guid = {0x4D1E55B2, 0xF16F, 0x11CF, {0x88, 0xCB, 0x00, 0x11, 0x11, 0x00, 0x00, 0x30}};
static const char sign_path[] = "\\\\?\\hid#vid_204c&pid_4359#stub#{4d1e55b2-f16f-11cf-88cb-001111000030}";

static int sign_attached(void)
{
    const char *s = getenv("LEDSIGN");
    return !(s && strcasecmp(s, "off") == 0);
}

/* ---- handle table ---- */

enum kind { K_FREE, K_DEVICE, K_EVENT, K_DEVINFO, K_PREPARSED, K_NOTIFY };

typedef struct {
    enum kind kind;
    /* K_DEVICE */
    DWORD access;
    int overlapped;
    OVERLAPPED *pending; /* an overlapped ReadFile waiting for an input report */
    unsigned char *pending_buf;
    unsigned long pending_seq;
    /* K_EVENT */
    int manual_reset;
    int signalled;
    /* K_DEVINFO */
    int has_sign;
} object;

#define HANDLE_BASE 0x7E000000u
#define MAX_HANDLES 16384

static object objects[MAX_HANDLES];
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static pthread_cond_t changed = PTHREAD_COND_INITIALIZER; /* any event or I/O state changed */

static HANDLE new_handle(enum kind k)
{
    for (int i = 0; i < MAX_HANDLES; i++) {
        if (objects[i].kind == K_FREE) {
            memset(&objects[i], 0, sizeof objects[i]);
            objects[i].kind = k;
            return (HANDLE)(uintptr_t)(HANDLE_BASE + i);
        }
    }
    return NULL;
}

static object *get(HANDLE h, enum kind k)
{
    uintptr_t v = (uintptr_t)h;
    if (v < HANDLE_BASE || v >= HANDLE_BASE + MAX_HANDLES)
        return NULL;
    object *o = &objects[v - HANDLE_BASE];
    return o->kind == k ? o : NULL;
}

static void set_event(HANDLE h)
{
    object *e = get(h, K_EVENT);
    if (e) {
        e->signalled = 1;
        pthread_cond_broadcast(&changed);
    }
}

/* ---- the sign's input reports and received program (under lock) ---- */

static unsigned char answers[INPUT_BUFFERS][PAYLOAD_LEN];
static int answer_first, answer_count;
static unsigned long read_seq;

static int receiving;
static unsigned packets;
static unsigned char *program;
static size_t program_len, program_cap;

static void write_program(void)
{
    const char *name = getenv("LEDSIGN_OUT");
    if (!name || !*name)
        name = "ledsign.bin";
    FILE *f = fopen(name, "wb");
    if (!f) {
        fprintf(stderr, "win32 stub: cannot write %s\n", name);
        errno = 0;
        return;
    }
    if (program_len)
        fwrite(program, 1, program_len, f);
    fclose(f);
    errno = 0;
}

static void append_program(const unsigned char *p)
{
    if (program_len + PAYLOAD_LEN > program_cap) {
        size_t cap = program_cap ? program_cap * 2 : 4096;
        unsigned char *n = realloc(program, cap);
        if (!n)
            return;
        program = n;
        program_cap = cap;
    }
    memcpy(program + program_len, p, PAYLOAD_LEN);
    program_len += PAYLOAD_LEN;
}

static int is_command(const unsigned char *p, unsigned char code, int rest_zero)
{
    if (p[0] != 0x4C || p[1] != 0x43 || p[2] != 0x59 || p[3] != code)
        return 0;
    if (rest_zero)
        for (int i = 4; i < PAYLOAD_LEN; i++)
            if (p[i])
                return 0;
    return 1;
}

/* The sign's answer to one output report payload. */
static void answer(const unsigned char *p, unsigned char *a)
{
    memset(a, 0, PAYLOAD_LEN);
    if (receiving) {
        if (is_command(p, 0x99, 1)) {
            receiving = 0;
            write_program();
            a[0] = 0x4C; a[1] = 0x43; a[2] = 0x59; a[3] = 0xCC;
        } else {
            append_program(p);
            packets++;
            a[0] = 0x4C; a[1] = 0x43; a[2] = 0x59; a[3] = (unsigned char)packets;
            a[4] = a[5] = a[6] = a[7] = 0x20;
        }
    } else if (is_command(p, 0xF2, 0)) {
        static const unsigned char q[] = {0xCC, 0x57, 0x01, 0x00, 0x00, 0x40, 0x20};
        memcpy(a, q, sizeof q);
    } else if (is_command(p, 0xDD, 0)) {
        receiving = 1;
        packets = 0;
        program_len = 0;
        a[0] = 0x4C; a[1] = 0x43; a[2] = 0x59; a[3] = 0xDD;
        a[4] = a[5] = a[6] = a[7] = 0x20;
    } else if (is_command(p, 0x99, 0)) {
        a[0] = 0x4C; a[1] = 0x43; a[2] = 0x59; a[3] = 0xCC;
    }
}

static void fill_report(unsigned char *buf, const unsigned char *payload)
{
    buf[0] = 0; /* report id */
    memcpy(buf + 1, payload, PAYLOAD_LEN);
}

/* Hand an input report to the oldest waiting read, else queue it. */
static void deliver(const unsigned char *payload)
{
    object *oldest = NULL;
    for (int i = 0; i < MAX_HANDLES; i++) {
        object *o = &objects[i];
        if (o->kind == K_DEVICE && o->pending && (!oldest || o->pending_seq < oldest->pending_seq))
            oldest = o;
    }
    if (oldest) {
        fill_report(oldest->pending_buf, payload);
        oldest->pending->InternalHigh = REPORT_LEN;
        oldest->pending->Internal = STATUS_SUCCESS;
        HANDLE ev = oldest->pending->hEvent;
        oldest->pending = NULL;
        oldest->pending_buf = NULL;
        set_event(ev);
        pthread_cond_broadcast(&changed);
        return;
    }
    if (answer_count == INPUT_BUFFERS) { /* full: the oldest report is dropped */
        answer_first = (answer_first + 1) % INPUT_BUFFERS;
        answer_count--;
    }
    memcpy(answers[(answer_first + answer_count) % INPUT_BUFFERS], payload, PAYLOAD_LEN);
    answer_count++;
    pthread_cond_broadcast(&changed);
}

static int take_answer(unsigned char *buf)
{
    if (!answer_count)
        return 0;
    fill_report(buf, answers[answer_first]);
    answer_first = (answer_first + 1) % INPUT_BUFFERS;
    answer_count--;
    return 1;
}

static void cancel_pending(object *o)
{
    if (o->pending) {
        o->pending->Internal = STATUS_CANCELLED;
        o->pending->InternalHigh = 0;
        HANDLE ev = o->pending->hEvent;
        o->pending = NULL;
        o->pending_buf = NULL;
        set_event(ev);
        pthread_cond_broadcast(&changed);
    }
}

/* ================= user32 ================= */

EXPORT int32_t SendMessageA(void *hwnd, int32_t msg, int32_t wparam, void *lparam)
{
    errno = 0;
    (void)hwnd; (void)msg; (void)wparam; (void)lparam;
    /* EM_FORMATRANGE is the only message sent: RichEdit's renderer is not rebuilt,
       nothing is drawn and 0 characters are reported as formatted. */
    return 0;
}

EXPORT int32_t SystemParametersInfoA(uint32_t action, uint32_t param, int32_t *pv, uint32_t winini)
{
    errno = 0;
    (void)action; (void)param; (void)pv; (void)winini;
    return 1;
}

#define FAKE_MENU 0x7E7F0001
#define FAKE_MENU_ITEMS 7 /* Restore, Move, Size, Minimize, Maximize, separator, Close */

EXPORT int32_t GetSystemMenu(int32_t hwnd, int32_t revert)
{
    errno = 0;
    (void)hwnd; (void)revert;
    return FAKE_MENU;
}

EXPORT int32_t GetMenuItemCount(int32_t menu)
{
    errno = 0;
    return menu == FAKE_MENU ? FAKE_MENU_ITEMS : -1;
}

EXPORT int32_t RemoveMenu(int32_t menu, int32_t position, int32_t flags)
{
    errno = 0;
    (void)flags;
    return menu == FAKE_MENU && position >= 0 && position < FAKE_MENU_ITEMS;
}

EXPORT HANDLE RegisterDeviceNotificationA(void *recipient, const DEV_BROADCAST_HDR *filter, DWORD flags)
{
    errno = 0;
    (void)recipient; (void)flags;
    if (!filter || filter->dbch_size < sizeof(DEV_BROADCAST_HDR)) {
        errno = ERROR_INVALID_PARAMETER;
        return NULL;
    }
    pthread_mutex_lock(&lock);
    HANDLE h = new_handle(K_NOTIFY);
    pthread_mutex_unlock(&lock);
    return h;
}

EXPORT BOOL UnregisterDeviceNotification(HANDLE h)
{
    errno = 0;
    pthread_mutex_lock(&lock);
    object *o = get(h, K_NOTIFY);
    if (o)
        o->kind = K_FREE;
    pthread_mutex_unlock(&lock);
    if (!o)
        errno = ERROR_INVALID_HANDLE;
    return o != NULL;
}

/* ================= kernel32 ================= */

EXPORT uint32_t GetSystemDefaultLCID(void)
{
    errno = 0;
    const char *vars[] = {"LC_ALL", "LC_MESSAGES", "LANG"};
    const char *loc = NULL;
    for (int i = 0; i < 3 && !loc; i++) {
        const char *v = getenv(vars[i]);
        if (v && *v)
            loc = v;
    }
    if (!loc)
        return 0x409;
    if (strncmp(loc, "zh_CN", 5) == 0)
        return 0x804;
    if (strncmp(loc, "zh_TW", 5) == 0)
        return 0x404;
    if (strncmp(loc, "zh_HK", 5) == 0)
        return 0xC04;
    if (strncmp(loc, "ko", 2) == 0 && (loc[2] == '\0' || loc[2] == '_' || loc[2] == '.'))
        return 0x412;
    return 0x409;
}

EXPORT HANDLE CreateFileA(const char *name, DWORD access, DWORD share, void *security,
                          DWORD disposition, DWORD flags, int32_t template_file)
{
    errno = 0;
    (void)share; (void)security; (void)disposition; (void)template_file;
    if (!name) {
        errno = ERROR_PATH_NOT_FOUND;
        return INVALID_HANDLE_VALUE;
    }
    if (!sign_attached() || strcasecmp(name, sign_path) != 0) {
        errno = ERROR_FILE_NOT_FOUND;
        return INVALID_HANDLE_VALUE;
    }
    pthread_mutex_lock(&lock);
    HANDLE h = new_handle(K_DEVICE);
    if (h) {
        object *o = get(h, K_DEVICE);
        o->access = access;
        o->overlapped = (flags & FILE_FLAG_OVERLAPPED) != 0;
    }
    pthread_mutex_unlock(&lock);
    if (!h) {
        errno = ERROR_ACCESS_DENIED;
        return INVALID_HANDLE_VALUE;
    }
    return h;
}

EXPORT BOOL CloseHandle(HANDLE h)
{
    errno = 0;
    pthread_mutex_lock(&lock);
    uintptr_t v = (uintptr_t)h;
    object *o = NULL;
    if (v >= HANDLE_BASE && v < HANDLE_BASE + MAX_HANDLES) {
        o = &objects[v - HANDLE_BASE];
        if (o->kind == K_DEVICE)
            cancel_pending(o);
        if (o->kind == K_FREE || o->kind == K_NOTIFY || o->kind == K_PREPARSED)
            o = NULL;
        else
            o->kind = K_FREE;
    }
    pthread_mutex_unlock(&lock);
    if (!o)
        errno = ERROR_INVALID_HANDLE;
    return o != NULL;
}

EXPORT BOOL ReadFile(HANDLE h, unsigned char *buf, DWORD len, DWORD *read, OVERLAPPED *ov)
{
    errno = 0;
    pthread_mutex_lock(&lock);
    object *o = get(h, K_DEVICE);
    BOOL ok = 0;
    int err = 0;
    if (read)
        *read = 0;
    if (!o || !(o->access & GENERIC_READ)) {
        err = o ? ERROR_ACCESS_DENIED : ERROR_INVALID_HANDLE;
    } else if (!buf || len < REPORT_LEN) {
        err = ERROR_INVALID_USER_BUFFER;
    } else if (o->overlapped && !ov) {
        err = ERROR_INVALID_PARAMETER;
    } else if (o->overlapped) {
        if (o->pending) {
            err = ERROR_INVALID_PARAMETER; /* one read at a time per handle here */
        } else if (take_answer(buf)) {
            ov->Internal = STATUS_SUCCESS;
            ov->InternalHigh = REPORT_LEN;
            if (read)
                *read = REPORT_LEN;
            set_event(ov->hEvent);
            ok = 1;
        } else {
            object *e = get(ov->hEvent, K_EVENT);
            if (e)
                e->signalled = 0;
            ov->Internal = STATUS_PENDING;
            ov->InternalHigh = 0;
            o->pending = ov;
            o->pending_buf = buf;
            o->pending_seq = ++read_seq;
            err = ERROR_IO_PENDING;
        }
    } else {
        while (!take_answer(buf)) /* a synchronous read waits for a report, as on Windows */
            pthread_cond_wait(&changed, &lock);
        if (read)
            *read = REPORT_LEN;
        ok = 1;
    }
    pthread_mutex_unlock(&lock);
    if (!ok)
        errno = err;
    return ok;
}

EXPORT BOOL WriteFile(HANDLE h, const unsigned char *buf, DWORD len, DWORD *written, OVERLAPPED *ov)
{
    errno = 0;
    pthread_mutex_lock(&lock);
    object *o = get(h, K_DEVICE);
    BOOL ok = 0;
    int err = 0;
    if (written)
        *written = 0;
    if (!o || !(o->access & GENERIC_WRITE)) {
        err = o ? ERROR_ACCESS_DENIED : ERROR_INVALID_HANDLE;
    } else if (!buf || len != REPORT_LEN || buf[0] != 0) {
        err = ERROR_INVALID_PARAMETER;
    } else {
        unsigned char a[PAYLOAD_LEN];
        answer(buf + 1, a);
        deliver(a);
        if (written)
            *written = REPORT_LEN;
        if (ov) {
            ov->Internal = STATUS_SUCCESS;
            ov->InternalHigh = REPORT_LEN;
            set_event(ov->hEvent);
        }
        ok = 1;
    }
    pthread_mutex_unlock(&lock);
    if (!ok)
        errno = err;
    return ok;
}

EXPORT HANDLE CreateEventA(void *security, BOOL manual_reset, BOOL initial_state, const char *name)
{
    errno = 0;
    (void)security; (void)name;
    pthread_mutex_lock(&lock);
    HANDLE h = new_handle(K_EVENT);
    if (h) {
        object *e = get(h, K_EVENT);
        e->manual_reset = manual_reset != 0;
        e->signalled = initial_state != 0;
    }
    pthread_mutex_unlock(&lock);
    return h;
}

EXPORT DWORD WaitForSingleObject(HANDLE h, DWORD ms)
{
    errno = 0;
    struct timespec until;
    clock_gettime(CLOCK_REALTIME, &until);
    until.tv_sec += ms / 1000;
    until.tv_nsec += (long)(ms % 1000) * 1000000L;
    if (until.tv_nsec >= 1000000000L) {
        until.tv_sec++;
        until.tv_nsec -= 1000000000L;
    }
    pthread_mutex_lock(&lock);
    DWORD r = WAIT_OBJECT_0;
    for (;;) {
        object *e = get(h, K_EVENT);
        if (!e) {
            errno = ERROR_INVALID_HANDLE;
            r = WAIT_FAILED;
            break;
        }
        if (e->signalled) {
            if (!e->manual_reset)
                e->signalled = 0;
            break;
        }
        if (ms == INFINITE) {
            pthread_cond_wait(&changed, &lock);
        } else if (ms == 0 || pthread_cond_timedwait(&changed, &lock, &until) == ETIMEDOUT) {
            e = get(h, K_EVENT);
            if (e && e->signalled) {
                if (!e->manual_reset)
                    e->signalled = 0;
            } else {
                r = e ? WAIT_TIMEOUT : WAIT_FAILED;
            }
            break;
        }
    }
    pthread_mutex_unlock(&lock);
    return r;
}

EXPORT BOOL CancelIo(HANDLE h)
{
    errno = 0;
    pthread_mutex_lock(&lock);
    object *o = get(h, K_DEVICE);
    if (o)
        cancel_pending(o);
    pthread_mutex_unlock(&lock);
    if (!o)
        errno = ERROR_INVALID_HANDLE;
    return o != NULL;
}

EXPORT BOOL GetOverlappedResult(HANDLE h, OVERLAPPED *ov, DWORD *transferred, BOOL wait)
{
    errno = 0;
    pthread_mutex_lock(&lock);
    BOOL ok = 0;
    int err = 0;
    if (!get(h, K_DEVICE) || !ov) {
        err = ERROR_INVALID_HANDLE;
    } else {
        while (ov->Internal == STATUS_PENDING && wait)
            pthread_cond_wait(&changed, &lock);
        if (ov->Internal == STATUS_PENDING) {
            err = ERROR_IO_INCOMPLETE;
        } else {
            if (transferred)
                *transferred = (DWORD)ov->InternalHigh;
            if (ov->Internal == STATUS_SUCCESS)
                ok = 1;
            else
                err = ERROR_OPERATION_ABORTED;
        }
    }
    pthread_mutex_unlock(&lock);
    if (!ok)
        errno = err;
    return ok;
}

/* ================= setupapi ================= */

static int is_hid_guid(const GUID *g)
{
    return g && memcmp(g, &hid_guid, sizeof hid_guid) == 0;
}

EXPORT HANDLE SetupDiGetClassDevsA(const GUID *class_guid, const char *enumerator, void *parent, DWORD flags)
{
    errno = 0;
    (void)enumerator; (void)parent; (void)flags;
    pthread_mutex_lock(&lock);
    HANDLE h = new_handle(K_DEVINFO);
    if (h) /* the set holds the sign only when asked for HID interfaces and it is attached */
        get(h, K_DEVINFO)->has_sign = is_hid_guid(class_guid) && (flags & DIGCF_DEVICEINTERFACE) && sign_attached();
    pthread_mutex_unlock(&lock);
    if (!h) {
        errno = ERROR_INVALID_PARAMETER;
        return INVALID_HANDLE_VALUE;
    }
    return h;
}

EXPORT BOOL SetupDiEnumDeviceInterfaces(HANDLE set, void *devinfo, const GUID *guid, DWORD index,
                                        SP_DEVICE_INTERFACE_DATA *data)
{
    errno = 0;
    (void)devinfo;
    pthread_mutex_lock(&lock);
    object *s = get(set, K_DEVINFO);
    int has_sign = s && s->has_sign;
    pthread_mutex_unlock(&lock);
    if (!s) {
        errno = ERROR_INVALID_HANDLE;
        return 0;
    }
    if (!data || data->cbSize != sizeof(SP_DEVICE_INTERFACE_DATA)) {
        errno = ERROR_INVALID_USER_BUFFER;
        return 0;
    }
    if (!has_sign || !is_hid_guid(guid) || index != 0) {
        errno = ERROR_NO_MORE_ITEMS;
        return 0;
    }
    data->InterfaceClassGuid = hid_guid;
    data->Flags = SPINT_ACTIVE;
    data->Reserved = 1; /* the sign's interface */
    return 1;
}

EXPORT BOOL SetupDiGetDeviceInterfaceDetailA(HANDLE set, const SP_DEVICE_INTERFACE_DATA *data,
                                             SP_DEVICE_INTERFACE_DETAIL_DATA_A *detail, DWORD detail_size,
                                             DWORD *required, void *devinfo)
{
    errno = 0;
    (void)devinfo;
    pthread_mutex_lock(&lock);
    object *s = get(set, K_DEVINFO);
    pthread_mutex_unlock(&lock);
    if (!s) {
        errno = ERROR_INVALID_HANDLE;
        return 0;
    }
    if (!data || data->cbSize != sizeof(SP_DEVICE_INTERFACE_DATA) || data->Reserved != 1) {
        errno = ERROR_INVALID_PARAMETER;
        return 0;
    }
    DWORD needed = (DWORD)(offsetof(SP_DEVICE_INTERFACE_DETAIL_DATA_A, DevicePath) + sizeof sign_path);
    if (required)
        *required = needed;
    if (!detail) {
        errno = detail_size ? ERROR_INVALID_USER_BUFFER : ERROR_INSUFFICIENT_BUFFER;
        return 0;
    }
    if (detail->cbSize != sizeof(SP_DEVICE_INTERFACE_DETAIL_DATA_A)) { /* 8 on 64-bit, 5 on 32-bit */
        errno = ERROR_INVALID_USER_BUFFER;
        return 0;
    }
    if (detail_size < needed) {
        errno = ERROR_INSUFFICIENT_BUFFER;
        return 0;
    }
    memcpy(detail->DevicePath, sign_path, sizeof sign_path);
    return 1;
}

EXPORT BOOL SetupDiDestroyDeviceInfoList(HANDLE set)
{
    errno = 0;
    pthread_mutex_lock(&lock);
    object *s = get(set, K_DEVINFO);
    if (s)
        s->kind = K_FREE;
    pthread_mutex_unlock(&lock);
    if (!s)
        errno = ERROR_INVALID_HANDLE;
    return s != NULL;
}

/* ================= hid ================= */

EXPORT void HidD_GetHidGuid(GUID *g)
{
    errno = 0;
    if (g)
        *g = hid_guid;
}

static int is_device(HANDLE h)
{
    pthread_mutex_lock(&lock);
    int ok = get(h, K_DEVICE) != NULL;
    pthread_mutex_unlock(&lock);
    return ok;
}

EXPORT BOOL HidD_GetAttributes(HANDLE h, HIDD_ATTRIBUTES *a)
{
    errno = 0;
    if (!is_device(h) || !a || a->Size != sizeof(HIDD_ATTRIBUTES)) {
        errno = ERROR_INVALID_PARAMETER;
        return 0;
    }
    a->VendorID = SIGN_VID;
    a->ProductID = SIGN_PID;
    a->VersionNumber = SIGN_VERSION;
    return 1;
}

EXPORT BOOL HidD_GetPreparsedData(HANDLE h, HANDLE *preparsed)
{
    errno = 0;
    if (!is_device(h) || !preparsed) {
        errno = ERROR_INVALID_PARAMETER;
        return 0;
    }
    pthread_mutex_lock(&lock);
    *preparsed = new_handle(K_PREPARSED);
    pthread_mutex_unlock(&lock);
    return *preparsed != NULL;
}

EXPORT int32_t HidP_GetCaps(HANDLE preparsed, HIDP_CAPS *caps)
{
    errno = 0;
    pthread_mutex_lock(&lock);
    int ok = get(preparsed, K_PREPARSED) != NULL;
    pthread_mutex_unlock(&lock);
    if (!ok || !caps)
        return HIDP_STATUS_INVALID_PREPARSED_DATA;
    memset(caps, 0, sizeof *caps);
    caps->UsagePage = 0xFF00; /* vendor defined */
    caps->Usage = 0x0001;
    caps->InputReportByteLength = REPORT_LEN;
    caps->OutputReportByteLength = REPORT_LEN;
    caps->NumberLinkCollectionNodes = 1;
    caps->NumberInputValueCaps = 1;
    caps->NumberInputDataIndices = 1;
    caps->NumberOutputValueCaps = 1;
    caps->NumberOutputDataIndices = 1;
    return HIDP_STATUS_SUCCESS;
}

EXPORT BOOL HidD_FreePreparsedData(HANDLE preparsed)
{
    errno = 0;
    pthread_mutex_lock(&lock);
    object *p = get(preparsed, K_PREPARSED);
    if (p)
        p->kind = K_FREE;
    pthread_mutex_unlock(&lock);
    return p != NULL;
}

EXPORT BOOL HidD_GetNumInputBuffers(HANDLE h, DWORD *n)
{
    errno = 0;
    if (!is_device(h) || !n) {
        errno = ERROR_INVALID_PARAMETER;
        return 0;
    }
    *n = INPUT_BUFFERS;
    return 1;
}

EXPORT BOOL HidD_FlushQueue(HANDLE h)
{
    errno = 0;
    if (!is_device(h)) {
        errno = ERROR_INVALID_HANDLE;
        return 0;
    }
    pthread_mutex_lock(&lock);
    answer_count = 0;
    answer_first = 0;
    pthread_mutex_unlock(&lock);
    return 1;
}
