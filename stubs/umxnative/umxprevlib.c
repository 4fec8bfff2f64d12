/*
 * Stand-in for umxPrevLib64.dll, the terminal maker's native client library of the iris/face
 * terminals (AlraTo.Client's UMXPrevLib imports, used by UMXClient_C through CLib_Operators).
 * Built with gcc as libumxPrevLib64.so, the name Mono finds for the DllImport "umxPrevLib64.dll".
 * It talks to no network: it is one terminal kept in memory. The lock (account root, password
 * "<default-password>" until changed), settings, camera mode, door and relay, manual operation,
 * device time and files are kept as written and read back. Serial number and firmware version come
 * from CMI_TERMINAL_SERIAL / CMI_TERMINAL_VERSION (defaults CMI0000001 and 1.2.34), as for the
 * HTTP stand-in in stubs/CMITerminal. The user list and the logs read empty; users, subjects,
 * faces, database and firmware upload are not kept: those calls answer 501. The terminal is also
 * on the USB cable: a USB connection (port usb0 listed, any port named) reaches it. Device calls
 * answer HTTP codes (200/201/204, 400 bad login, 401 lock not held, 404 unknown setting/file, 409
 * lock held by another client), local switches 1. A monitor thread per handle sends the door
 * status (type 5) while the door monitor is on, and a failed heartbeat (type 44, ret 401) once the
 * lock was taken from it, through the registered EVENT_MSG callback.
 */
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <time.h>

#define EXPORT __attribute__((visibility("default")))
#define NOT_KEPT(name) EXPORT int name() { return 501; }

typedef struct { int cbSize; char lockUid[256]; unsigned char locked; char loginID[256]; char loginPwd[256]; char loginNewPwd[256]; } LOCK_DATA;
typedef struct { char version[10]; } VERSION_CONVERTER;
typedef struct { unsigned char inBool; float inFloat; int inInt; char inString[256]; char inTitle[256]; char inType[256]; } CONFIG_DATA;
typedef struct { int id; char serialNum[17]; char cameraMode[6]; unsigned char audioEnabled; unsigned char success; char status[256]; } CAMERA_CONFIGURATION;
typedef struct { unsigned char faceMode, glassesMode, bothEyeMode, eitherEyeMode, faceFullResolution, recogMode, yuvSub2, faceYuvSub2, tcpPreviewMode, success; char status[256]; } CAMERA_CONTROL_DATA;
typedef struct { unsigned char success; char status[256]; } CAMERA_CONTROL_RESPONSE_DATA;
typedef struct { int doorStatus; } CUR_DOOR_STATUS_DATA;
typedef struct { int tamper, relay, rte, doorstatus; } DOOR_STATUS_DATA;
typedef struct { int operationStatus; } MANUAL_OPERATION_DATA;
typedef struct { char cardData[126]; } CARD_DATA;
typedef struct { int count; unsigned char HasMore; int statusCode; } LOG_DATA_INFO;
typedef struct { char usb[5]; } USB_PORT;
typedef struct { USB_PORT usb_list[10]; int count; } USB_DEVICE_LIST;
typedef struct { int count; int hasMore; } USER_DATA_INFO;
typedef struct { int cbSize, type, httpMethod; char address[24]; char connectionUid[256]; void *data, *retData; int ret; } EVENT_MSG;
typedef void (*event_cb)(EVENT_MSG msg);

typedef struct { char title[256], type[256], str[256]; int i; float f; unsigned char b; } setting;
typedef struct { int index; char uuid[64]; char *file; } stored_file;

typedef struct {
    pthread_t thread; int running, free_on_exit;
    event_cb callback;
    int door_on, door_interval, heartbeat_on, heartbeat_interval, match_on, preview_on, tcp_preview, ssl, mode, usb;
    char lock_uid[64]; char address[24];
} handle_t;

static pthread_mutex_t mtx = PTHREAD_MUTEX_INITIALIZER;
static int started, lock_count, camera_started, manual_operation, relay_ms;
static char account[256] = "root", password[256] = "<default-password>", lock_uid[64], device_time[64];
static char camera_mode[6] = "Recog"; static unsigned char audio_enabled;
static DOOR_STATUS_DATA door;
static setting settings[256]; static int setting_count;
static stored_file files[64]; static int file_count;

static const char *env(const char *name, const char *fallback)
{
    const char *v = getenv(name);
    return v && *v ? v : fallback;
}

static void copy(char *to, const char *from, size_t size)
{
    snprintf(to, size, "%s", from ? from : "");
}

/* Every device call but lock carries the lock UID: only the holder is answered. */
#define HELD(uid) do { if (!(uid) || !lock_uid[0] || strcmp((uid), lock_uid)) { pthread_mutex_unlock(&mtx); return 401; } } while (0)
#define ENTER(uid) pthread_mutex_lock(&mtx); HELD(uid)
#define LEAVE(code) do { pthread_mutex_unlock(&mtx); return (code); } while (0)

static void send_event(handle_t *h, int type, void *retData, int ret)
{
    EVENT_MSG msg;
    memset(&msg, 0, sizeof msg);
    msg.cbSize = sizeof msg;
    msg.type = type;
    msg.httpMethod = 1;
    memcpy(msg.address, h->address, sizeof msg.address);
    copy(msg.connectionUid, h->lock_uid, sizeof msg.connectionUid);
    msg.retData = retData;
    msg.ret = ret;
    if (h->callback)
        h->callback(msg);
}

static void *monitor(void *arg)
{
    handle_t *h = arg;
    DOOR_STATUS_DATA sent = { -1, -1, -1, -1 }, now;
    int door_wait = 0, heartbeat_wait = 0, lost = 0;
    while (h->running) {
        usleep(50 * 1000);
        pthread_mutex_lock(&mtx);
        if (relay_ms > 0 && (relay_ms -= 50) <= 0)
            door.relay = 0;
        now = door;
        int held = h->lock_uid[0] && !strcmp(h->lock_uid, lock_uid);
        pthread_mutex_unlock(&mtx);
        if (h->door_on && (door_wait -= 50) <= 0) {
            door_wait = h->door_interval > 0 ? h->door_interval : 1000;
            if (memcmp(&now, &sent, sizeof now)) {
                sent = now;
                send_event(h, 5, &now, 200);
            }
        }
        if (h->heartbeat_on && (heartbeat_wait -= 50) <= 0) {
            heartbeat_wait = h->heartbeat_interval > 0 ? h->heartbeat_interval : 5000;
            if (!held && !lost && h->lock_uid[0]) {
                lost = 1;
                send_event(h, 44, NULL, 401);
            }
        }
    }
    if (h->free_on_exit)
        free(h);
    return NULL;
}

EXPORT int umxc_createUMXCPrev(void **handle)
{
    pthread_mutex_lock(&mtx);
    if (!started) {
        door.doorstatus = 1;
        started = 1;
    }
    pthread_mutex_unlock(&mtx);
    handle_t *h = calloc(1, sizeof *h);
    h->running = 1;
    pthread_create(&h->thread, NULL, monitor, h);
    *handle = h;
    return 1;
}

EXPORT int umxc_destroyUMXCPrev(handle_t *h)
{
    if (!h)
        return 0;
    /* Destroyed from its own callback: the monitor thread ends after it and frees the handle. */
    if (pthread_equal(pthread_self(), h->thread)) {
        h->free_on_exit = 1;
        h->running = 0;
        pthread_detach(h->thread);
        return 1;
    }
    h->running = 0;
    pthread_join(h->thread, NULL);
    free(h);
    return 1;
}

EXPORT int umxc_callbackRegistry(handle_t *h, event_cb cb, int flip, int raw, int base64) { h->callback = cb; return 1; }
EXPORT int umxc_getMode(handle_t *h, int *mode) { *mode = h->mode; return 1; }
EXPORT int umxc_setMode(handle_t *h, int mode) { h->mode = mode; return 1; }
EXPORT int umxc_setSSL(handle_t *h, int on) { h->ssl = on; return 1; }
EXPORT int umxc_autoHeartBeat(handle_t *h, int on, int interval) { h->heartbeat_interval = interval; h->heartbeat_on = on; return 1; }
EXPORT int umxc_autoMatchMonitor(handle_t *h, int on, int interval) { h->match_on = on; return 1; }
EXPORT int umxc_autoDoorStatusMonitor(handle_t *h, int on, int interval) { h->door_interval = interval; h->door_on = on; return 1; }
EXPORT int umxc_setPreviewMode(handle_t *h, int on, int interval) { h->preview_on = on; return 1; }
EXPORT int umxc_setTCPPreviewMode(handle_t *h, int on) { h->tcp_preview = on; return 1; }

static int take_lock(handle_t *h, const char *ip, const char *id, const char *pwd, LOCK_DATA *data, int force)
{
    pthread_mutex_lock(&mtx);
    if (!id || !pwd || strcmp(id, account) || strcmp(pwd, password))
        LEAVE(400);
    if (lock_uid[0] && !force)
        LEAVE(409);
    snprintf(lock_uid, sizeof lock_uid, "L%d", ++lock_count);
    copy(h->lock_uid, lock_uid, sizeof h->lock_uid);
    copy(h->address, ip, sizeof h->address);
    copy(data->lockUid, lock_uid, sizeof data->lockUid);
    data->locked = 1;
    LEAVE(200);
}

EXPORT int umxc_lock(handle_t *h, const char *ip, const char *id, const char *pwd, LOCK_DATA *data) { return take_lock(h, ip, id, pwd, data, 0); }
EXPORT int umxc_forceLock(handle_t *h, const char *ip, const char *id, const char *pwd, LOCK_DATA *data) { return take_lock(h, ip, id, pwd, data, 1); }

EXPORT int umxc_unLock(handle_t *h, const char *ip, const char *uid)
{
    ENTER(uid);
    lock_uid[0] = 0;
    LEAVE(200);
}

EXPORT int umxc_changeLockPwd(handle_t *h, const char *ip, const char *uid, LOCK_DATA data)
{
    ENTER(uid);
    if (strcmp(data.loginID, account) || strcmp(data.loginPwd, password))
        LEAVE(400);
    copy(password, data.loginNewPwd, sizeof password);
    LEAVE(200);
}

EXPORT int umxc_heartBeat(handle_t *h, const char *ip, const char *uid) { ENTER(uid); LEAVE(200); }

EXPORT int umxc_getVersion(handle_t *h, const char *ip, const char *uid, VERSION_CONVERTER *data)
{
    ENTER(uid);
    copy(data->version, env("CMI_TERMINAL_VERSION", "1.2.34"), sizeof data->version);
    LEAVE(200);
}

EXPORT void umxc_getUMXPrevVersion(VERSION_CONVERTER *data) { copy(data->version, "1.0.0", sizeof data->version); }

static void camera_config(CAMERA_CONFIGURATION *data)
{
    data->id = 1;
    copy(data->serialNum, env("CMI_TERMINAL_SERIAL", "CMI0000001"), sizeof data->serialNum);
    memcpy(data->cameraMode, camera_mode, sizeof data->cameraMode);
    data->audioEnabled = audio_enabled;
}

EXPORT int umxc_getCameraConfig(handle_t *h, const char *ip, const char *uid, CAMERA_CONFIGURATION *data)
{
    ENTER(uid);
    camera_config(data);
    LEAVE(200);
}

EXPORT int umxc_setCameraConfig(handle_t *h, const char *ip, const char *uid, CAMERA_CONFIGURATION data, CAMERA_CONFIGURATION *ret)
{
    ENTER(uid);
    char mode[7] = { 0 };
    memcpy(mode, data.cameraMode, 6);
    if (strcmp(mode, "Recog") && strcmp(mode, "Enrol") && strcmp(mode, "Slave"))
        LEAVE(400);
    memcpy(camera_mode, mode, sizeof camera_mode);
    audio_enabled = data.audioEnabled;
    camera_config(ret);
    ret->success = 1;
    copy(ret->status, "Success set mode", sizeof ret->status);
    LEAVE(200);
}

EXPORT int umxc_startCamera(handle_t *h, const char *ip, const char *uid, CAMERA_CONTROL_DATA data, CAMERA_CONTROL_RESPONSE_DATA *ret)
{
    ENTER(uid);
    ret->success = !camera_started;
    copy(ret->status, camera_started ? "Already started" : "Started camera", sizeof ret->status);
    camera_started = 1;
    LEAVE(200);
}

EXPORT int umxc_stopCamera(handle_t *h, const char *ip, const char *uid) { ENTER(uid); camera_started = 0; LEAVE(200); }
EXPORT int umxc_reboot(handle_t *h, const char *ip, const char *uid) { ENTER(uid); camera_started = 0; LEAVE(200); }

EXPORT int umxc_setDeviceTime(handle_t *h, const char *ip, const char *uid, const char *time)
{
    ENTER(uid);
    copy(device_time, time, sizeof device_time);
    LEAVE(200);
}

EXPORT int umxc_curDoorStatus(handle_t *h, const char *ip, const char *uid, CUR_DOOR_STATUS_DATA *data) { ENTER(uid); data->doorStatus = door.doorstatus; LEAVE(200); }
EXPORT int umxc_getDoorStatus(handle_t *h, const char *ip, const char *uid, DOOR_STATUS_DATA *data) { ENTER(uid); *data = door; LEAVE(200); }

/* The relay opens; with a duration (ms) it falls back by itself, forced it stays. */
EXPORT int umxc_setRelay(handle_t *h, const char *ip, const char *uid, int force, int duration)
{
    ENTER(uid);
    door.relay = 1;
    relay_ms = force ? 0 : (duration > 0 ? duration : 3000);
    LEAVE(200);
}

EXPORT int umxc_setManualOperation(handle_t *h, const char *ip, const char *uid, int operation) { ENTER(uid); manual_operation = operation; LEAVE(200); }
EXPORT int umxc_getManualOperation(handle_t *h, const char *ip, const char *uid, MANUAL_OPERATION_DATA *data) { ENTER(uid); data->operationStatus = manual_operation; LEAVE(200); }
EXPORT int umxc_setControl(handle_t *h, const char *ip, const char *uid) { ENTER(uid); LEAVE(200); }
EXPORT int umxc_startCard(handle_t *h, const char *ip, const char *uid) { ENTER(uid); LEAVE(200); }
EXPORT int umxc_stopCard(handle_t *h, const char *ip, const char *uid) { ENTER(uid); LEAVE(200); }
EXPORT int umxc_getCardData(handle_t *h, const char *ip, const char *uid, CARD_DATA *data) { ENTER(uid); data->cardData[0] = 0; LEAVE(200); }
EXPORT int umxc_clearAPBStatusAll(handle_t *h, const char *ip, const char *uid) { ENTER(uid); LEAVE(200); }
EXPORT int umxc_clearAPBStatus(handle_t *h, const char *ip, const char *uid, const char *uuid) { ENTER(uid); LEAVE(200); }

static setting *find_setting(const char *title)
{
    for (int i = 0; i < setting_count; i++)
        if (!strcmp(settings[i].title, title))
            return &settings[i];
    return NULL;
}

EXPORT int umxc_getConfig(handle_t *h, const char *ip, const char *uid, CONFIG_DATA req, CONFIG_DATA *ret)
{
    ENTER(uid);
    setting *s = find_setting(req.inTitle);
    if (!s)
        LEAVE(404);
    copy(ret->inTitle, s->title, sizeof ret->inTitle);
    copy(ret->inType, s->type, sizeof ret->inType);
    copy(ret->inString, s->str, sizeof ret->inString);
    ret->inInt = s->i;
    ret->inFloat = s->f;
    ret->inBool = s->b;
    LEAVE(200);
}

EXPORT int umxc_setConfig(handle_t *h, const char *ip, const char *uid, CONFIG_DATA data)
{
    ENTER(uid);
    setting *s = find_setting(data.inTitle);
    if (!s) {
        if (setting_count == 256)
            LEAVE(400);
        s = &settings[setting_count++];
    }
    copy(s->title, data.inTitle, sizeof s->title);
    copy(s->type, data.inType, sizeof s->type);
    copy(s->str, data.inString, sizeof s->str);
    s->i = data.inInt;
    s->f = data.inFloat;
    s->b = data.inBool;
    LEAVE(200);
}

static stored_file *find_file(int index, const char *uuid)
{
    for (int i = 0; i < file_count; i++)
        if (files[i].index == index && !strcmp(files[i].uuid, uuid ? uuid : ""))
            return &files[i];
    return NULL;
}

static int store_file(int index, const char *uuid, const char *file)
{
    stored_file *f = find_file(index, uuid);
    if (!f) {
        if (file_count == 64)
            return 400;
        f = &files[file_count++];
        f->index = index;
        copy(f->uuid, uuid, sizeof f->uuid);
    }
    free(f->file);
    f->file = strdup(file ? file : "");
    return 200;
}

/* Files travel as base64 text; the returned string is malloc'ed, as the marshaller frees it. */
EXPORT int umxc_downloadFile(handle_t *h, const char *ip, const char *uid, int index, const char *uuid, char **ret)
{
    ENTER(uid);
    stored_file *f = find_file(index, uuid);
    if (!f)
        LEAVE(404);
    *ret = strdup(f->file);
    LEAVE(200);
}

EXPORT int umxc_uploadFile(handle_t *h, const char *ip, const char *uid, int index, const char *file, const char *uuid) { ENTER(uid); LEAVE(store_file(index, uuid, file)); }
EXPORT int umxc_saveBMP8ImageToDevice(handle_t *h, const char *ip, const char *uid, int index, const char *image, int w, int hgt) { ENTER(uid); LEAVE(store_file(1000 + index, "", image)); }
EXPORT int umxc_saveBMP24ImageToDevice(handle_t *h, const char *ip, const char *uid, int index, const char *image, int w, int hgt) { ENTER(uid); LEAVE(store_file(2000 + index, "", image)); }

/* The terminal holds no logs (a person makes them): counts are 0, pages empty. */
static int no_logs(const char *uid, LOG_DATA_INFO *info)
{
    ENTER(uid);
    if (info) {
        info->count = 0;
        info->HasMore = 0;
        info->statusCode = 200;
    }
    LEAVE(200);
}

EXPORT int umxc_getLogCount(handle_t *h, const char *ip, const char *uid, LOG_DATA_INFO *info) { return no_logs(uid, info); }
EXPORT int umxc_getLogCountFromToDate(handle_t *h, const char *ip, const char *uid, const char *f, const char *t, LOG_DATA_INFO *info) { return no_logs(uid, info); }
EXPORT int umxc_getLogCountFromToDateForType(handle_t *h, const char *ip, const char *uid, const char *ty, const char *f, const char *t, LOG_DATA_INFO *info) { return no_logs(uid, info); }
EXPORT int umxc_getLogCountFromDate(handle_t *h, const char *ip, const char *uid, const char *d, LOG_DATA_INFO *info) { return no_logs(uid, info); }
EXPORT int umxc_getLogsPageSection(handle_t *h, const char *ip, const char *uid, int page, void *logs, LOG_DATA_INFO *info) { return no_logs(uid, info); }
EXPORT int umxc_getLogsFromTo(handle_t *h, const char *ip, const char *uid, int page, int from, int to, void *logs, LOG_DATA_INFO *info) { return no_logs(uid, info); }
EXPORT int umxc_getLatestLogs(handle_t *h, const char *ip, const char *uid, int num, void *logs, LOG_DATA_INFO *info) { return no_logs(uid, info); }
EXPORT int umxc_getLogsFromDate(handle_t *h, const char *ip, const char *uid, const char *d, void *logs, LOG_DATA_INFO *info) { return no_logs(uid, info); }
EXPORT int umxc_getLogsFromToDate(handle_t *h, const char *ip, const char *uid, const char *f, const char *t, LOG_DATA_INFO *info, void *logs) { return no_logs(uid, info); }
EXPORT int umxc_getLogsFromToDateForType(handle_t *h, const char *ip, const char *uid, const char *ty, const char *f, const char *t, LOG_DATA_INFO *info, void *logs) { return no_logs(uid, info); }
EXPORT int umxc_getLog(handle_t *h, const char *ip, const char *uid, int id, void *logs) { ENTER(uid); LEAVE(404); }
EXPORT int umxc_getLatestLog(handle_t *h, const char *ip, const char *uid, void *logs) { ENTER(uid); LEAVE(404); }
EXPORT int umxc_deleteLogByID(handle_t *h, const char *ip, const char *uid, int id) { ENTER(uid); LEAVE(404); }
EXPORT int umxc_deleteLogsFromTo(handle_t *h, const char *ip, const char *uid, int from, int to) { ENTER(uid); LEAVE(200); }
EXPORT int umxc_deleteLogs(handle_t *h, const char *ip, const char *uid) { ENTER(uid); LEAVE(200); }
EXPORT int umxc_setVacuumService(handle_t *h, const char *ip, const char *uid) { ENTER(uid); LEAVE(200); }
EXPORT int umxc_setVacuumServiceLog(handle_t *h, const char *ip, const char *uid) { ENTER(uid); LEAVE(200); }
EXPORT int umxc_getUsersPageSection(handle_t *h, const char *ip, const char *uid, int page, void *users, USER_DATA_INFO *info)
{
    ENTER(uid);
    info->count = 0;
    info->hasMore = 0;
    LEAVE(200);
}
EXPORT int umxc_getSubjectRecordVersion(handle_t *h, const char *ip, const char *uid, int *version) { ENTER(uid); *version = 0; LEAVE(200); }

NOT_KEPT(umxc_getLogs)
NOT_KEPT(umxc_getSubject) NOT_KEPT(umxc_getSubjects) NOT_KEPT(umxc_getSubjectList) NOT_KEPT(umxc_getSubjectsPageSection)
NOT_KEPT(umxc_updateSubject) NOT_KEPT(umxc_addSubject) NOT_KEPT(umxc_deleteSubject) NOT_KEPT(umxc_isExistIrisTemplate)
NOT_KEPT(umxc_matchTemplate)
NOT_KEPT(umxc_getFacesByUUID) NOT_KEPT(umxc_getFaces) NOT_KEPT(umxc_addFace) NOT_KEPT(umxc_updateFace) NOT_KEPT(umxc_deleteFace)
NOT_KEPT(umxc_getUserList) NOT_KEPT(umxc_addUser) NOT_KEPT(umxc_addUserInfo)
NOT_KEPT(umxc_getUserInfoByUUID) NOT_KEPT(umxc_getUserInfoByCard) NOT_KEPT(umxc_getUserInfosPageSection)
NOT_KEPT(umxc_updateUserInfo) NOT_KEPT(umxc_deleteUserInfo)
NOT_KEPT(umxc_getUserAuthPeriod) NOT_KEPT(umxc_setUserAuthPeriod) NOT_KEPT(umxc_updateUserAuthPeriod) NOT_KEPT(umxc_deleteUserAuthPeriod)
NOT_KEPT(umxc_uploadFW) NOT_KEPT(umxc_getDatabaseSize) NOT_KEPT(umxc_getDatabase) NOT_KEPT(umxc_setDatabase)

/* No terminal pushes to a server here; the one terminal is on the USB cable too. */
EXPORT int umxc_startServerPush(handle_t *h, int port, void *cb) { return 1; }
EXPORT int umxc_isUsbConnected(handle_t *h) { return h->usb; }
EXPORT int umxc_connectUsbDevice(handle_t *h, const char *device) { h->usb = 1; return 1; }
EXPORT int umxc_reconnectUsbDevice(handle_t *h) { return h->usb; }
EXPORT int umxc_getUsbDeviceList(USB_DEVICE_LIST *list) { copy(list->usb_list[0].usb, "usb0", sizeof list->usb_list[0].usb); list->count = 1; return 1; }
EXPORT void umxc_free(void *data) { free(data); }

/* Discovery: the stand-in terminal is not on the network, so a search finds nothing. */
EXPORT int umxc_initializeDiscovery(void **handle, void *cb) { *handle = calloc(1, 1); return 1; }
EXPORT int umxc_searchDevice(void *handle, const char *address) { return 1; }
EXPORT int umxc_stopDiscoveryCmd(void *handle) { free(handle); return 1; }
