/* Stand-in for the Windows DLLs that the program calls by P/Invoke, reached through <dllmap> entries in
   RDTabs.exe.config (user32), rdinfoapi.dll.config (wtsapi32, winsta) and NorveTec.dll.config (advapi32, kernel32):
   - user32 GetSystemMenu, GetMenuItemCount, InsertMenu: the window manager's system menu, one per window handle,
     starting with the usual 7 items (Restore, Move, Size, Minimize, Maximize, separator, Close).
   - wtsapi32 WTSOpenServer ... WTSSendMessage and winsta WinStationQueryInformation: a terminal server whose sessions
     come from the text file named by RDINFO_SESSIONS_FILE, one session a line, tab-separated:
     server, session id, window station, state (Active, Connected, Disconnected, Idle, Listening, ...), user, domain,
     client name, logon time (yyyy-mm-dd hh:mm:ss, local), idle time (seconds). The file is read once; disconnect
     and log off change the sessions for the rest of the process; a sent message is written to standard error.
   - advapi32 LogonUser and kernel32 CloseHandle: the Windows logon service; only the account in USERTOKEN_ACCOUNT
     ("DOMAIN\user:password" or "user:password") logs on.
   Under Mono every string here is UTF-8, even those of Declare Unicode (Mono marshals their LPTStr as UTF-8, and
   reads Marshal.PtrToStringAuto and CharSet.Auto struct strings as UTF-8 too). */
#define _GNU_SOURCE
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>
#include <time.h>

typedef int BOOL;

/* user32 */
struct menu { intptr_t hwnd; int count; };
static struct menu menus[256];

struct menu *GetSystemMenu(intptr_t hwnd, BOOL revert)
{
    int i = 0;
    while (i < 255 && menus[i].hwnd && menus[i].hwnd != hwnd) i++;
    if (!menus[i].hwnd || revert) { menus[i].hwnd = hwnd; menus[i].count = 7; }
    return revert ? NULL : &menus[i];
}

int GetMenuItemCount(struct menu *m) { return m ? m->count : -1; }

BOOL InsertMenu(struct menu *m, int position, int flags, int id, const char *text)
{
    if (!m) return 0;
    m->count++;
    return 1;
}

/* wtsapi32 and winsta */
struct session { char *server, *station, *user, *domain, *client; int id, state, gone; time_t logon; long idle; };
static struct session *sessions;
static int nsessions, loaded;
static const char *states[] = { "Active", "Connected", "ConnectedQuery", "Shadowed", "Disconnected", "Idle",
                                "Listening", "Reseting", "Down", "Initializing" };

static void load(void)
{
    const char *path = getenv("RDINFO_SESSIONS_FILE");
    FILE *f = path ? fopen(path, "r") : NULL;
    char line[1024];
    loaded = 1;
    while (f && fgets(line, sizeof line, f)) {
        char *p = line, *v[9];
        int n = 0, st = 0;
        struct tm tm = { 0 };
        line[strcspn(line, "\r\n")] = 0;
        while (n < 9 && p) v[n++] = strdup(strsep(&p, "\t"));
        if (n < 9) continue;
        while (st < 10 && strcasecmp(states[st], v[3])) st++;
        sessions = realloc(sessions, ++nsessions * sizeof *sessions);
        sessions[nsessions - 1] = (struct session){ v[0], v[2], v[4], v[5], v[6], atoi(v[1]), st, 0, 0, atol(v[8]) };
        tm.tm_isdst = -1;
        if (strptime(v[7], "%Y-%m-%d %H:%M:%S", &tm)) sessions[nsessions - 1].logon = mktime(&tm);
    }
    if (f) fclose(f);
}

void WTSFreeMemory(void *m)
{
    free(m);
}

/* A server handle is 1 + the index of the first line naming that server. */
intptr_t WTSOpenServer(const char *name)
{
    int i;
    if (!loaded) load();
    for (i = 0; name && i < nsessions; i++)
        if (!strcasecmp(sessions[i].server, name)) return i + 1;
    return 0;
}

void WTSCloseServer(intptr_t server) { }

static struct session *find(intptr_t server, int id)
{
    int i;
    for (i = 0; server > 0 && server <= nsessions && i < nsessions; i++)
        if (!sessions[i].gone && sessions[i].id == id && !strcasecmp(sessions[i].server, sessions[server - 1].server))
            return &sessions[i];
    return NULL;
}

struct wts_session_info { int id; char *station; int state; };

int WTSEnumerateSessions(intptr_t server, int reserved, int version, struct wts_session_info **out, int *count)
{
    int i, n = 0;
    struct wts_session_info *a;
    char *text;
    if (server <= 0 || server > nsessions) return 0;
    a = malloc(nsessions * (sizeof *a + 256));
    if (!a) return 0;
    text = (char *)(a + nsessions);
    for (i = 0; i < nsessions; i++) {
        struct session *s = find(server, sessions[i].id);
        if (s != &sessions[i]) continue;
        a[n].id = s->id;
        a[n].station = strncpy(text + n * 256, s->station, 255);
        a[n++].state = s->state;
    }
    *out = a;
    *count = n;
    return 1;
}

int WTSQuerySessionInformation(intptr_t server, int id, int infoClass, char **buffer, int *bytes)
{
    struct session *s = find(server, id);
    const char *v = !s ? NULL : infoClass == 5 ? s->user : infoClass == 7 ? s->domain : infoClass == 10 ? s->client : NULL;
    if (!v || !(*buffer = malloc(strlen(v) + 1))) return 0;
    strcpy(*buffer, v);
    *bytes = strlen(v) + 1;
    return 1;
}

struct winstation_info {
    char reserved1[72]; uint32_t id; char reserved2[4];
    int64_t connect, disconnect, lastInput, logon; char reserved3[1096]; int64_t current;
};

#define FILETIME(t) (((int64_t)(t) + 11644473600LL) * 10000000LL)

BOOL WinStationQueryInformation(intptr_t server, int id, int infoClass, struct winstation_info *info, unsigned length, int *bytes)
{
    struct session *s = find(server, id);
    if (!s || infoClass != 8 || length < sizeof *info) return 0;
    memset(info, 0, sizeof *info);
    info->id = id;
    info->current = FILETIME(time(NULL));
    info->lastInput = info->disconnect = info->current - s->idle * 10000000LL;
    info->connect = info->logon = s->logon ? FILETIME(s->logon) : 0;
    *bytes = sizeof *info;
    return 1;
}

BOOL WTSDisconnectSession(intptr_t server, int id, BOOL wait)
{
    struct session *s = find(server, id);
    if (!s) return 0;
    s->state = 4;
    s->idle = 0;
    return 1;
}

BOOL WTSLogoffSession(intptr_t server, int id, BOOL wait)
{
    struct session *s = find(server, id);
    if (!s) return 0;
    s->gone = 1;
    return 1;
}

BOOL WTSSendMessage(intptr_t server, int id, const char *title, unsigned titleLength, const char *message,
                    unsigned messageLength, unsigned style, unsigned timeout, unsigned *response, BOOL wait)
{
    if (!find(server, id)) return 0;
    fprintf(stderr, "Message to session %d on %s: %s: %s\n", id, sessions[server - 1].server, title, message);
    return 1;
}

/* advapi32 and kernel32: a token handle is 0x100 + 4 * its slot. */
static char tokens[64];

BOOL LogonUser(const char *user, const char *domain, const char *password, int type, int provider, intptr_t *token)
{
    const char *account = getenv("USERTOKEN_ACCOUNT");
    const char *colon = account ? strchr(account, ':') : NULL;
    char name[512];
    int i = 0;
    snprintf(name, sizeof name, "%s%s%s", domain && *domain ? domain : "", domain && *domain ? "\\" : "", user);
    if (!colon || strlen(name) != (size_t)(colon - account) || strncasecmp(name, account, colon - account)
        || strcmp(colon + 1, password)) return 0;
    while (i < 64 && tokens[i]) i++;
    if (i == 64) return 0;
    tokens[i] = 1;
    *token = 0x100 + 4 * i;
    return 1;
}

BOOL CloseHandle(intptr_t handle)
{
    intptr_t i = (handle - 0x100) / 4;
    if (handle < 0x100 || i >= 64 || (handle & 3) || !tokens[i]) return 0;
    tokens[i] = 0;
    return 1;
}
