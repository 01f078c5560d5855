/*
 * STAND-IN for the Apple device stack: iTunesMobileDevice.dll and AirTrafficHost.dll, which the
 * program calls through DeviceInterop/MobileDeviceNative.cs. build.sh compiles this one file into
 * libiTunesMobileDevice.so and libAirTrafficHost.so. Only the functions the program calls are here.
 *
 * It plays one iPhone, connected over USB while the environment variable STANDIN_IPHONE_DIR names
 * an existing folder (checked every 0.2 s; unset it or remove the folder to unplug the phone):
 *   - the device's values come from device.plist in that folder (an XML property list);
 *   - AFC (the phone's media file system) works on that folder;
 *   - a package transferred to the phone lands in PublicStaging/, with progress reported to the
 *     caller's callback; when the sync connection says the app asset is complete, the package and
 *     the files staged under PublicStaging/<bundle id>/ move to Applications/<bundle id>/.
 * Core Foundation values are the blocks that quameVik.Device.CoreFoundation writes:
 * [int32 kind][int32 length][bytes][0], kind 1 a UTF-8 string, 2 a property list, 3 data.
 */
#include <dirent.h>
#include <errno.h>
#include <libgen.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

#define ENV_NAME "STANDIN_IPHONE_DIR"
#define ERR ((int)0xe8000001) /* any failure */

enum { CF_STRING = 1, CF_PLIST = 2, CF_DATA = 3 };

typedef struct device { char root[4096]; volatile int gone; } device;
typedef struct afc { device *dev; } afc;
typedef struct info { int count, next; char keys[2][16]; char values[2][32]; } info;
typedef struct { device *dev; uint32_t message; uint32_t subscription; } notification;
typedef void (*notify_cb)(notification *record);
typedef void (*transfer_cb)(void *dict, void *context);

static notify_cb subscribers[8];
static int subscriber_count;
static device *current;
static device *services[64];
static int service_count;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

/* ---- helpers ---- */

static void *cf_make(int kind, const char *bytes, size_t length)
{
    char *cf = malloc(length + 9);
    ((int32_t *)cf)[0] = kind;
    ((int32_t *)cf)[1] = (int32_t)length;
    memcpy(cf + 8, bytes, length);
    cf[length + 8] = 0;
    return cf;
}

static const char *cf_string(const void *cf)
{
    return cf && ((const int32_t *)cf)[0] == CF_STRING ? (const char *)cf + 8 : NULL;
}

static int present(device *dev)
{
    struct stat st;
    return dev && !dev->gone && stat(dev->root, &st) == 0 && S_ISDIR(st.st_mode);
}

static void device_path(device *dev, const char *path, char *out)
{
    snprintf(out, 4096, "%s/%s", dev->root, path[0] == '/' ? path + 1 : path);
}

static int make_dirs(const char *path)
{
    char buffer[4096];
    snprintf(buffer, sizeof buffer, "%s", path);
    for (char *p = buffer + 1; *p; p++) {
        if (*p == '/') {
            *p = 0;
            mkdir(buffer, 0755);
            *p = '/';
        }
    }
    return mkdir(buffer, 0755) == 0 || errno == EEXIST ? 0 : ERR;
}

static char *read_file(const char *path)
{
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long size = ftell(f);
    fseek(f, 0, SEEK_SET);
    char *text = malloc(size + 1);
    text[fread(text, 1, size, f)] = 0;
    fclose(f);
    return text;
}

static void xml_escape(const char *text, char *out, size_t size)
{
    size_t n = 0;
    for (; *text && n + 6 < size; text++) {
        const char *entity = *text == '&' ? "&amp;" : *text == '<' ? "&lt;" : *text == '>' ? "&gt;" : NULL;
        if (entity) { strcpy(out + n, entity); n += strlen(entity); }
        else out[n++] = *text;
    }
    out[n] = 0;
}

/* The value element that follows <key>key</key> at or after from, as a copy; NULL when missing. */
static char *plist_value(const char *from, const char *key)
{
    char wanted[512];
    snprintf(wanted, sizeof wanted, "<key>%s</key>", key);
    const char *p = strstr(from, wanted);
    if (!p) return NULL;
    p = strchr(p + strlen(wanted), '<');
    if (!p) return NULL;
    char tag[32];
    int n = 0;
    while (p[1 + n] && p[1 + n] != '>' && p[1 + n] != '/' && n < 31) { tag[n] = p[1 + n]; n++; }
    tag[n] = 0;
    const char *end = strchr(p, '>');
    if (end[-1] != '/') { /* not an empty element: find its own closing tag */
        char open[40], close[40];
        snprintf(open, sizeof open, "<%s>", tag);
        snprintf(close, sizeof close, "</%s>", tag);
        int depth = 1;
        for (const char *q = end + 1; depth > 0; ) {
            const char *o = strstr(q, open), *c = strstr(q, close);
            if (!c) return NULL;
            if (o && o < c) { depth++; q = o + 1; } else { depth--; q = c + 1; end = c + strlen(close) - 1; }
        }
    }
    return strndup(p, end - p + 1);
}

/* ---- connection notifications ---- */

static void *notify_all(void *record)
{
    for (int i = 0; i < subscriber_count; i++) {
        ((notification *)record)->subscription = i + 1;
        subscribers[i](record);
    }
    return NULL;
}

/* Each notification runs on a thread of its own that ends with it, so that no thread of this
   library stays inside the caller's runtime. */
static void notify(device *dev, uint32_t message)
{
    notification record = { dev, message, 0 };
    pthread_t thread;
    if (pthread_create(&thread, NULL, notify_all, &record) == 0) pthread_join(thread, NULL);
}

static void *watch(void *unused)
{
    for (;;) {
        const char *dir = getenv(ENV_NAME);
        struct stat st;
        int there = dir && *dir && stat(dir, &st) == 0 && S_ISDIR(st.st_mode);
        if (current && (!there || strcmp(current->root, dir) != 0)) {
            current->gone = 1;
            notify(current, 2);
            current = NULL;
        }
        if (!current && there) {
            current = calloc(1, sizeof(device));
            snprintf(current->root, sizeof current->root, "%s", dir);
            notify(current, 1);
        }
        usleep(200000);
    }
    return NULL;
}

int AMDeviceNotificationSubscribe(notify_cb callback, uint32_t unused1, uint32_t unused2, uint32_t context, void **subscription)
{
    pthread_mutex_lock(&lock);
    int first = subscriber_count == 0;
    if (subscriber_count < 8) subscribers[subscriber_count++] = callback;
    *subscription = (void *)(intptr_t)subscriber_count;
    pthread_mutex_unlock(&lock);
    if (first) {
        pthread_t thread;
        pthread_create(&thread, NULL, watch, NULL);
        pthread_detach(thread);
    }
    return 0;
}

/* ---- the device ---- */

int AMDeviceConnect(device *dev) { return present(dev) ? 0 : ERR; }
int AMDeviceDisconnect(device *dev) { return 0; }
int AMDeviceIsPaired(device *dev) { return present(dev); }
int AMDevicePair(device *dev) { return present(dev) ? 0 : ERR; }
int AMDeviceValidatePairing(device *dev) { return present(dev) ? 0 : ERR; }
int AMDeviceStartSession(device *dev) { return present(dev) ? 0 : ERR; }
int AMDeviceStopSession(device *dev) { return 0; }
int AMDeviceGetInterfaceType(device *dev) { return 1; /* USB */ }

/* A value of device.plist; with no key, the whole domain (the whole file without a domain). */
void *AMDeviceCopyValue(device *dev, void *domain, void *key)
{
    char path[4096];
    if (!present(dev)) return NULL;
    snprintf(path, sizeof path, "%s/device.plist", dev->root);
    char *text = read_file(path);
    if (!text) return NULL;
    const char *from = text;
    char *domain_value = cf_string(domain) ? plist_value(text, cf_string(domain)) : NULL;
    if (cf_string(domain) && !domain_value) { free(text); return NULL; }
    if (domain_value) from = domain_value;
    char *value = cf_string(key) ? plist_value(from, cf_string(key)) : strdup(from);
    void *result = NULL;
    if (value) {
        size_t size = strlen(value) + 128;
        char *plist = malloc(size);
        snprintf(plist, size, "%s%s%s", domain || key ? "<?xml version=\"1.0\" encoding=\"UTF-8\"?><plist version=\"1.0\">" : "",
                 value, domain || key ? "</plist>" : "");
        result = cf_make(CF_PLIST, plist, strlen(plist));
        free(plist);
        free(value);
    }
    free(domain_value);
    free(text);
    return result;
}

/* Only the media file system ("com.apple.afc") is served. */
int AMDeviceStartService(device *dev, void *name, int *handle, void *unknown)
{
    const char *service = cf_string(name);
    if (!present(dev) || !service || strcmp(service, "com.apple.afc") != 0) return ERR;
    pthread_mutex_lock(&lock);
    int slot = service_count < 64 ? service_count++ : 63;
    services[slot] = dev;
    pthread_mutex_unlock(&lock);
    *handle = slot + 1;
    return 0;
}

/* Copies a local file into PublicStaging/, reporting each 64 KiB to the callback. */
int AMDeviceSecureTransferPath(void *unknown, device *dev, void *url, void *options, transfer_cb callback, int context)
{
    const char *source = cf_string(url);
    char target[4096], name[4096], escaped[8192], dict[9000];
    if (!present(dev) || !source) return ERR;
    FILE *in = fopen(source, "rb");
    if (!in) return ERR;
    snprintf(name, sizeof name, "%s", source);
    device_path(dev, "PublicStaging", target);
    make_dirs(target);
    snprintf(target + strlen(target), sizeof target - strlen(target), "/%s", basename(name));
    FILE *out = fopen(target, "wb");
    if (!out) { fclose(in); return ERR; }
    fseek(in, 0, SEEK_END);
    long total = ftell(in), done = 0;
    fseek(in, 0, SEEK_SET);
    xml_escape(source, escaped, sizeof escaped);
    char buffer[65536];
    size_t n;
    int result = 0;
    while ((n = fread(buffer, 1, sizeof buffer, in)) > 0) {
        if (!present(dev) || fwrite(buffer, 1, n, out) != n) { result = ERR; break; }
        done += n;
        if (callback) {
            snprintf(dict, sizeof dict, "<?xml version=\"1.0\" encoding=\"UTF-8\"?><plist version=\"1.0\"><dict>"
                     "<key>Status</key><string>Copying</string><key>Path</key><string>%s</string>"
                     "<key>PercentComplete</key><integer>%ld</integer><key>TotalBytes</key><integer>%ld</integer>"
                     "<key>Bytes</key><integer>%ld</integer></dict></plist>",
                     escaped, total ? done * 100 / total : 100, total, done);
            void *cf = cf_make(CF_PLIST, dict, strlen(dict));
            callback(cf, (void *)(intptr_t)context);
            free(cf);
        }
    }
    fclose(in);
    fclose(out);
    return result;
}

/* ---- AFC on the device folder ---- */

int AFCConnectionOpen(int handle, uint32_t timeout, afc **connection)
{
    if (handle < 1 || handle > service_count || !present(services[handle - 1])) return ERR;
    *connection = malloc(sizeof(afc));
    (*connection)->dev = services[handle - 1];
    return 0;
}

int AFCConnectionClose(afc *connection) { free(connection); return 0; }

int AFCFileInfoOpen(afc *connection, const char *path, info **out)
{
    char full[4096];
    struct stat st;
    if (!connection || !present(connection->dev)) return ERR;
    device_path(connection->dev, path, full);
    if (stat(full, &st) != 0) return ERR;
    info *values = calloc(1, sizeof(info));
    values->count = 2;
    strcpy(values->keys[0], "st_size");
    snprintf(values->values[0], 32, "%lld", (long long)st.st_size);
    strcpy(values->keys[1], "st_ifmt");
    strcpy(values->values[1], S_ISDIR(st.st_mode) ? "S_IFDIR" : "S_IFREG");
    *out = values;
    return 0;
}

int AFCKeyValueRead(info *values, char **key, char **value)
{
    if (values->next >= values->count) { *key = *value = NULL; return 0; }
    *key = values->keys[values->next];
    *value = values->values[values->next++];
    return 0;
}

int AFCKeyValueClose(info *values) { free(values); return 0; }

int AFCDirectoryCreate(afc *connection, const char *path)
{
    char full[4096];
    if (!connection || !present(connection->dev)) return ERR;
    device_path(connection->dev, path, full);
    return make_dirs(full);
}

int AFCDirectoryOpen(afc *connection, const char *path, DIR **directory)
{
    char full[4096];
    if (!connection || !present(connection->dev)) return ERR;
    device_path(connection->dev, path, full);
    *directory = opendir(full);
    return *directory ? 0 : ERR;
}

int AFCDirectoryRead(afc *connection, DIR *directory, char **entry)
{
    struct dirent *next = readdir(directory);
    *entry = next ? next->d_name : NULL;
    return 0;
}

int AFCDirectoryClose(afc *connection, DIR *directory) { closedir(directory); return 0; }

int AFCRemovePath(afc *connection, const char *path)
{
    char full[4096];
    if (!connection || !present(connection->dev)) return ERR;
    device_path(connection->dev, path, full);
    return remove(full) == 0 ? 0 : ERR;
}

/* Modes: 1 read, 2 read/write, 3 write (create, truncate), 4 read/write (create, truncate), 5 append, 6 read/append. */
int AFCFileRefOpen(afc *connection, const char *path, int mode, int unknown, int64_t *ref)
{
    static const char *modes[] = { "rb", "rb", "r+b", "wb", "w+b", "ab", "a+b" };
    char full[4096];
    if (!connection || !present(connection->dev) || mode < 1 || mode > 6) return ERR;
    device_path(connection->dev, path, full);
    FILE *f = fopen(full, modes[mode]);
    *ref = (int64_t)(intptr_t)f;
    return f ? 0 : ERR;
}

int AFCFileRefRead(afc *connection, int64_t ref, void *buffer, uint32_t *length)
{
    if (!connection || !present(connection->dev)) return ERR;
    *length = (uint32_t)fread(buffer, 1, *length, (FILE *)(intptr_t)ref);
    return 0;
}

int AFCFileRefWrite(afc *connection, int64_t ref, const void *buffer, uint32_t length)
{
    if (!connection || !present(connection->dev)) return ERR;
    return fwrite(buffer, 1, length, (FILE *)(intptr_t)ref) == length ? 0 : ERR;
}

int AFCFileRefTell(afc *connection, int64_t ref, int64_t *offset)
{
    *offset = ftello((FILE *)(intptr_t)ref);
    return 0;
}

int AFCFileRefClose(afc *connection, int64_t ref) { return fclose((FILE *)(intptr_t)ref) == 0 ? 0 : ERR; }

/* ---- the sync connection (AirTrafficHost) ---- */

typedef struct host { char root[4096]; } host;

static int host_present(host *connection)
{
    struct stat st;
    return connection && stat(connection->root, &st) == 0 && S_ISDIR(st.st_mode);
}

host *ATHostConnectionCreateWithLibrary(void *library, void *device_id, int version)
{
    const char *dir = getenv(ENV_NAME);
    host *connection = dir && *dir ? malloc(sizeof(host)) : NULL;
    if (connection) snprintf(connection->root, sizeof connection->root, "%s", dir);
    if (!host_present(connection)) { free(connection); return NULL; }
    return connection;
}

void *ATHostConnectionRelease(host *connection) { free(connection); return NULL; }
int ATHostConnectionSendPowerAssertion(host *connection, void *enable) { return host_present(connection) ? 0 : ERR; }

int ATHostConnectionSendFileProgress(host *connection, void *asset, void *data_class, int progress_low, int progress_high, int total_low, int total_high)
{
    return host_present(connection) ? 0 : ERR;
}

/* An app asset is complete: PublicStaging/<path>.* (a zip) and PublicStaging/<asset>/ move to Applications/<asset>/. */
int ATHostConnectionSendAssetCompleted(host *connection, void *asset, void *data_class, void *path)
{
    const char *id = cf_string(asset), *name = cf_string(path), *kind = cf_string(data_class);
    char staging[4096], app[4096], from[8192], to[8192], magic[4] = { 0 };
    if (!host_present(connection) || !id || !name || !kind || strcmp(kind, "Application") != 0 || !*id || strchr(id, '/')) return ERR;
    snprintf(staging, sizeof staging, "%s/PublicStaging", connection->root);
    snprintf(app, sizeof app, "%s/Applications/%s", connection->root, id);
    DIR *dir = opendir(staging);
    struct dirent *entry;
    int result = ERR;
    while (dir && (entry = readdir(dir)) != NULL) {
        const char *dot = strrchr(entry->d_name, '.');
        if (!dot || (size_t)(dot - entry->d_name) != strlen(name) || strncmp(entry->d_name, name, strlen(name)) != 0) continue;
        snprintf(from, sizeof from, "%s/%s", staging, entry->d_name);
        FILE *f = fopen(from, "rb");
        if (f) { fread(magic, 1, 4, f); fclose(f); }
        if (memcmp(magic, "PK\3\4", 4) != 0) break; /* not a package: the device refuses it */
        make_dirs(app);
        snprintf(to, sizeof to, "%s/%s", app, entry->d_name);
        result = rename(from, to) == 0 ? 0 : ERR;
        break;
    }
    if (dir) closedir(dir);
    snprintf(from, sizeof from, "%s/%s", staging, id);
    DIR *files = result == 0 ? opendir(from) : NULL;
    while (files && (entry = readdir(files)) != NULL) {
        if (entry->d_name[0] == '.') continue;
        char file[8192 + 256];
        snprintf(file, sizeof file, "%s/%s", from, entry->d_name);
        snprintf(to, sizeof to, "%s/%s", app, entry->d_name);
        rename(file, to);
    }
    if (files) { closedir(files); rmdir(from); }
    return result;
}
