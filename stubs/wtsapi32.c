/* Stand-in for wtsapi32.dll, the Windows Remote Desktop Services API: only the functions that
   RDPInfo calls. Sessions come from the file named by RDS_SESSIONS, one a line:
   id;state;user;domain;client;ip;logonSecondsAgo;lastInputSecondsAgo
   A logoff deletes the session's line; a message is printed, and appended to the file named by
   STANDIN_LOG where that is set.
   Build: gcc -shared -fPIC -o libwtsapi32.so wtsapi32.c */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

enum { WTSUserName = 5, WTSDomainName = 7, WTSClientName = 10, WTSClientAddress = 14, WTSSessionInfo = 24 };
static const char *states[] = { "Active", "Connected", "ConnectQuery", "Shadow", "Disconnected", "Idle", "Listen", "Reset", "Down", "Init" };

typedef struct { unsigned id; int state; char line[512]; char *user, *domain, *client, *ip, *logon, *input; } Session;
typedef struct { unsigned SessionId; const char *pWinStationName; int State; } WTS_SESSION_INFOA;
typedef struct { int AddressFamily; unsigned char Address[20]; } WTS_CLIENT_ADDRESS;
typedef struct {
    int State; unsigned SessionId; int Counters[6];
    char WinStationName[32], Domain[17], UserName[21];
    long long ConnectTime, DisconnectTime, LastInputTime, LogonTime, CurrentTime;
} WTSINFOA;

static Session sessions[256];

/* Reads the sessions file into sessions[]; returns how many there are. */
static int load(void) {
    const char *path = getenv("RDS_SESSIONS");
    FILE *f = path ? fopen(path, "r") : NULL;
    int n = 0;
    while (f && n < 256 && fgets(sessions[n].line, sizeof sessions[n].line, f)) {
        Session *s = &sessions[n];
        char *p = s->line, *field[8];
        p[strcspn(p, "\r\n")] = 0;
        if (!*p) continue;
        for (int i = 0; i < 8; i++) field[i] = p ? strsep(&p, ";") : "";
        s->id = strtoul(field[0], NULL, 10);
        s->state = 9;
        for (int i = 0; i < 10; i++) if (!strcmp(field[1], states[i])) s->state = i;
        s->user = field[2]; s->domain = field[3]; s->client = field[4]; s->ip = field[5];
        s->logon = field[6]; s->input = field[7];
        n++;
    }
    if (f) fclose(f);
    return n;
}

/* Seconds ago as a FILETIME: 100 ns ticks since 1 Jan 1601 UTC; an empty field gives 0. */
static long long filetime(const char *secondsAgo) {
    if (!*secondsAgo) return 0;
    return ((long long)time(NULL) - atoll(secondsAgo) + 11644473600LL) * 10000000LL;
}

void *WTSOpenServerA(const char *name) { return (void *)1; }
void WTSCloseServer(void *server) { }
void WTSFreeMemory(void *memory) { free(memory); }

int WTSEnumerateSessionsA(void *server, unsigned reserved, unsigned version, WTS_SESSION_INFOA **info, unsigned *count) {
    int n = load();
    *info = calloc(n + 1, sizeof **info);
    for (int i = 0; i < n; i++) {
        (*info)[i].SessionId = sessions[i].id;
        (*info)[i].pWinStationName = "RDP-Tcp";
        (*info)[i].State = sessions[i].state;
    }
    *count = n;
    return 1;
}

int WTSQuerySessionInformationA(void *server, unsigned id, int infoClass, void **buffer, unsigned *bytes) {
    int n = load();
    Session *s = NULL;
    for (int i = 0; i < n; i++) if (sessions[i].id == id) s = &sessions[i];
    if (!s) return 0;
    switch (infoClass) {
    case WTSUserName: *buffer = strdup(s->user); break;
    case WTSDomainName: *buffer = strdup(s->domain); break;
    case WTSClientName: *buffer = strdup(s->client); break;
    case WTSClientAddress: {
        WTS_CLIENT_ADDRESS *a = calloc(1, sizeof *a);
        unsigned char *b = a->Address + 2;
        if (sscanf(s->ip, "%hhu.%hhu.%hhu.%hhu", b, b + 1, b + 2, b + 3) == 4) a->AddressFamily = 2;
        *buffer = a;
        *bytes = sizeof *a;
        return 1;
    }
    case WTSSessionInfo: {
        WTSINFOA *w = calloc(1, sizeof *w);
        w->State = s->state;
        w->SessionId = s->id;
        strcpy(w->WinStationName, "RDP-Tcp");
        strncpy(w->Domain, s->domain, 16);
        strncpy(w->UserName, s->user, 20);
        w->LogonTime = w->ConnectTime = filetime(s->logon);
        w->LastInputTime = filetime(s->input);
        w->CurrentTime = filetime("0");
        *buffer = w;
        *bytes = sizeof *w;
        return 1;
    }
    default: return 0;
    }
    *bytes = (unsigned)strlen(*buffer) + 1;
    return 1;
}

int WTSSendMessageA(void *server, unsigned id, const char *title, unsigned titleLength, const char *message,
                    unsigned messageLength, unsigned style, unsigned timeout, unsigned *response, int wait) {
    char line[4096];
    const char *log = getenv("STANDIN_LOG");
    snprintf(line, sizeof line, "WTSSendMessage stand-in: session %u: [%.*s] %.*s\n", id, (int)titleLength, title, (int)messageLength, message);
    fputs(line, stdout);
    fflush(stdout);
    FILE *f = log ? fopen(log, "a") : NULL;
    if (f) { fputs(line, f); fclose(f); }
    *response = 32001; /* IDASYNC: the call does not wait for an answer */
    return 1;
}

int WTSLogoffSession(void *server, unsigned id, int wait) {
    int n = load(), found = 0;
    if (!n) return 0;
    FILE *f = fopen(getenv("RDS_SESSIONS"), "w");
    for (int i = 0; i < n; i++) {
        Session *s = &sessions[i];
        if (s->id == id) found = 1;
        else fprintf(f, "%u;%s;%s;%s;%s;%s;%s;%s\n", s->id, states[s->state], s->user, s->domain, s->client, s->ip, s->logon, s->input);
    }
    fclose(f);
    return found;
}
