/*
 * winstub.c - a plain stand-in for the Windows DLLs that the program calls: user32, gdi32's
 * GetDeviceCaps and the product's VALVITIXUtil library, for running under Mono on Linux.
 * Built with `gcc -shared -fPIC -O2 -o libwinstub.so winstub.c` and reached through dllmap
 * entries (user32.dll, gdi32.dll and VALVITIXUtil all map to libwinstub.so).
 *
 * user32: a window table stands in for the window manager. The Word stand-in puts its main
 * window in it with CreateWindowExW and takes it out with DestroyWindow:
 *   HWND CreateWindowExW(uint32 dwExStyle, const uint16_t *lpClassName (UTF-16),
 *                        const uint16_t *lpWindowName (UTF-16), uint32 dwStyle,
 *                        int x, int y, int nWidth, int nHeight, HWND hWndParent,
 *                        void *hMenu, void *hInstance, void *lpParam)
 *   int  DestroyWindow(HWND hWnd)
 * A new window starts hidden (SW_HIDE) until ShowWindow, enabled, at the given rect; the
 * styles, menu, instance and param are not used. Handles are small integers, never reused.
 * The program's own DllImports have no CharSet, so Mono passes their strings as UTF-8 char*;
 * the VBByRefStr buffers of GetClassName and GetWindowText are char* buffers written in place.
 */
#define _GNU_SOURCE
#include <ctype.h>
#include <dirent.h>
#include <limits.h>
#include <pthread.h>
#include <signal.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/syscall.h>
#include <unistd.h>

typedef struct { int x, y; } POINT32;
typedef struct { int left, top, right, bottom; } RECT32;
/* WINDOWPLACEMENT as declared in clsWinApi.vb: 44 bytes. */
typedef struct {
    int length, flags, showCmd;
    POINT32 ptMinPosition, ptMaxPosition;
    RECT32 rcNormalPosition;
} WINDOWPLACEMENT32;

enum { ST_NORMAL, ST_MIN, ST_MAX };

typedef struct {
    uintptr_t h;             /* 0 = free slot */
    uintptr_t parent;
    char cls[256];
    char title[1024];
    int visible, enabled, state, restoreMax;
    RECT32 rc;
    int tid;
} Win;

#define MAXWIN 256
static Win wins[MAXWIN];
static uintptr_t nextHandle = 1;
static uintptr_t foreground;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

static Win *find(void *hWnd)
{
    uintptr_t h = (uintptr_t)hWnd;
    if (h == 0) return NULL;
    for (int i = 0; i < MAXWIN; i++)
        if (wins[i].h == h) return &wins[i];
    return NULL;
}

/* Copies src into dst (size bytes), cut at a UTF-8 character boundary; returns bytes copied. */
static int copyUtf8(char *dst, int size, const char *src)
{
    int n = (int)strlen(src);
    if (size <= 0) return 0;
    if (n > size - 1) {
        n = size - 1;
        while (n > 0 && ((unsigned char)src[n] & 0xC0) == 0x80) n--;
    }
    memcpy(dst, src, n);
    dst[n] = 0;
    return n;
}

static void utf16ToUtf8(const uint16_t *s, char *out, int size)
{
    int o = 0;
    if (s == NULL) s = (const uint16_t *)u"";
    for (; *s; s++) {
        uint32_t c = *s;
        char b[4];
        int k;
        if (c >= 0xD800 && c < 0xDC00 && s[1] >= 0xDC00 && s[1] < 0xE000) {
            c = 0x10000 + ((c - 0xD800) << 10) + (s[1] - 0xDC00);
            s++;
        }
        if (c < 0x80) { b[0] = (char)c; k = 1; }
        else if (c < 0x800) { b[0] = (char)(0xC0 | c >> 6); b[1] = (char)(0x80 | (c & 0x3F)); k = 2; }
        else if (c < 0x10000) {
            b[0] = (char)(0xE0 | c >> 12); b[1] = (char)(0x80 | ((c >> 6) & 0x3F));
            b[2] = (char)(0x80 | (c & 0x3F)); k = 3;
        } else {
            b[0] = (char)(0xF0 | c >> 18); b[1] = (char)(0x80 | ((c >> 12) & 0x3F));
            b[2] = (char)(0x80 | ((c >> 6) & 0x3F)); b[3] = (char)(0x80 | (c & 0x3F)); k = 4;
        }
        if (o + k > size - 1) break;
        memcpy(out + o, b, k);
        o += k;
    }
    out[o] = 0;
}

/* ---------------------------------------------------------------- user32: window table */

void *CreateWindowExW(uint32_t dwExStyle, const uint16_t *lpClassName, const uint16_t *lpWindowName,
                      uint32_t dwStyle, int x, int y, int nWidth, int nHeight, void *hWndParent,
                      void *hMenu, void *hInstance, void *lpParam)
{
    uintptr_t h = 0;
    (void)dwExStyle; (void)dwStyle; (void)hMenu; (void)hInstance; (void)lpParam;
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAXWIN; i++) {
        if (wins[i].h != 0) continue;
        Win *w = &wins[i];
        memset(w, 0, sizeof *w);
        h = w->h = nextHandle++;
        w->parent = (uintptr_t)hWndParent;
        utf16ToUtf8(lpClassName, w->cls, sizeof w->cls);
        utf16ToUtf8(lpWindowName, w->title, sizeof w->title);
        w->enabled = 1;
        w->state = ST_NORMAL;
        w->rc.left = x; w->rc.top = y; w->rc.right = x + nWidth; w->rc.bottom = y + nHeight;
        w->tid = (int)syscall(SYS_gettid);
        break;
    }
    pthread_mutex_unlock(&lock);
    return (void *)h;
}

int DestroyWindow(void *hWnd)
{
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    if (w) {
        if (foreground == w->h) foreground = 0;
        w->h = 0;
    }
    pthread_mutex_unlock(&lock);
    return w != NULL;
}

int IsWindow(void *hWnd)
{
    pthread_mutex_lock(&lock);
    int r = find(hWnd) != NULL;
    pthread_mutex_unlock(&lock);
    return r;
}

/* Next window after hWndChildAfter (0 = from the start) among the children of hWndParent
 * (0 = top-level windows) whose class and title match; a NULL class or title matches any. */
void *FindWindowEx(void *hWndParent, void *hWndChildAfter, const char *lpszClass, const char *lpszWindow)
{
    uintptr_t parent = (uintptr_t)hWndParent, after = (uintptr_t)hWndChildAfter, r = 0;
    int i = 0;
    pthread_mutex_lock(&lock);
    if (after != 0) {
        Win *a = find(hWndChildAfter);
        i = (a && a->parent == parent) ? (int)(a - wins) + 1 : MAXWIN;
    }
    for (; i < MAXWIN; i++) {
        Win *w = &wins[i];
        if (w->h == 0 || w->parent != parent) continue;
        if (lpszClass && strcasecmp(lpszClass, w->cls) != 0) continue;
        if (lpszWindow && strcasecmp(lpszWindow, w->title) != 0) continue;
        r = w->h;
        break;
    }
    pthread_mutex_unlock(&lock);
    return (void *)r;
}

void *FindWindow(const char *lpClassName, const char *lpWindowName)
{
    return FindWindowEx(NULL, NULL, lpClassName, lpWindowName);
}

int GetWindowText(void *hWnd, char *lpString, int nMaxCount)
{
    int n = 0;
    if (lpString == NULL || nMaxCount <= 0) return 0;
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    n = copyUtf8(lpString, nMaxCount, w ? w->title : "");
    pthread_mutex_unlock(&lock);
    return n;
}

int GetClassName(void *hWnd, char *lpClassName, int nMaxCount)
{
    int n = 0;
    if (lpClassName == NULL || nMaxCount <= 0) return 0;
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    n = copyUtf8(lpClassName, nMaxCount, w ? w->cls : "");
    pthread_mutex_unlock(&lock);
    return n;
}

int IsWindowVisible(void *hWnd)
{
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    int r = w && w->visible;
    pthread_mutex_unlock(&lock);
    return r;
}

/* Returns whether the window was visible before. */
int ShowWindow(void *hWnd, int nCmdShow)
{
    int was = 0;
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    if (w) {
        was = w->visible;
        switch (nCmdShow) {
        case 0:                                     /* SW_HIDE */
            w->visible = 0;
            break;
        case 2: case 6: case 7: case 11:            /* SW_SHOWMINIMIZED, SW_MINIMIZE, SW_SHOWMINNOACTIVE, SW_FORCEMINIMIZE */
            if (w->state != ST_MIN) w->restoreMax = (w->state == ST_MAX);
            w->state = ST_MIN;
            w->visible = 1;
            break;
        case 3:                                     /* SW_SHOWMAXIMIZED */
            w->state = ST_MAX;
            w->visible = 1;
            break;
        case 5: case 8:                             /* SW_SHOW, SW_SHOWNA: state unchanged */
            w->visible = 1;
            break;
        default:                                    /* SW_SHOWNORMAL, SW_SHOWNOACTIVATE, SW_RESTORE, SW_SHOWDEFAULT */
            w->state = (w->state == ST_MIN && w->restoreMax) ? ST_MAX : ST_NORMAL;
            w->visible = 1;
            break;
        }
        /* Activating commands bring the window forward; hiding or minimizing gives it up. */
        if (nCmdShow == 1 || nCmdShow == 2 || nCmdShow == 3 || nCmdShow == 5 || nCmdShow == 9 || nCmdShow == 10)
            foreground = w->h;
        else if ((nCmdShow == 0 || nCmdShow == 6 || nCmdShow == 7 || nCmdShow == 11) && foreground == w->h)
            foreground = 0;
    }
    pthread_mutex_unlock(&lock);
    return was;
}

/* showCmd is SW_HIDE (0) for a hidden window, else SW_SHOWMINIMIZED (2), SW_SHOWMAXIMIZED (3)
 * or SW_SHOWNORMAL (1). */
int GetWindowPlacement(void *hWnd, WINDOWPLACEMENT32 *lpwndpl)
{
    int r = 0;
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    if (w && lpwndpl) {
        lpwndpl->length = sizeof *lpwndpl;
        lpwndpl->flags = 0;
        lpwndpl->showCmd = !w->visible ? 0 : w->state == ST_MIN ? 2 : w->state == ST_MAX ? 3 : 1;
        lpwndpl->ptMinPosition.x = lpwndpl->ptMinPosition.y = -1;
        lpwndpl->ptMaxPosition.x = lpwndpl->ptMaxPosition.y = -1;
        lpwndpl->rcNormalPosition = w->rc;
        r = 1;
    }
    pthread_mutex_unlock(&lock);
    return r;
}

/* hWndInsertAfter is the program's Integer enum; the Z order is not kept. */
int SetWindowPos(void *hWnd, int hWndInsertAfter, int x, int y, int cx, int cy, int uFlags)
{
    (void)hWndInsertAfter;
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    if (w) {
        int width = w->rc.right - w->rc.left, height = w->rc.bottom - w->rc.top;
        if (!(uFlags & 0x2)) { w->rc.left = x; w->rc.top = y; }           /* SWP_NOMOVE */
        if (!(uFlags & 0x1)) { width = cx; height = cy; }                 /* SWP_NOSIZE */
        w->rc.right = w->rc.left + width;
        w->rc.bottom = w->rc.top + height;
    }
    pthread_mutex_unlock(&lock);
    return w != NULL;
}

int GetWindowRect(void *hWnd, RECT32 *lpRect)
{
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    if (w && lpRect) *lpRect = w->rc;
    pthread_mutex_unlock(&lock);
    return w != NULL && lpRect != NULL;
}

/* Returns nonzero if the window was disabled before. */
int EnableWindow(void *hWnd, int bEnable)
{
    int wasDisabled = 0;
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    if (w) {
        wasDisabled = !w->enabled;
        w->enabled = bEnable != 0;
    }
    pthread_mutex_unlock(&lock);
    return wasDisabled;
}

int SetForegroundWindow(void *hWnd)
{
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    if (w) foreground = w->h;
    pthread_mutex_unlock(&lock);
    return w != NULL;
}

void *GetForegroundWindow(void)
{
    pthread_mutex_lock(&lock);
    uintptr_t r = find((void *)foreground) ? foreground : 0;
    pthread_mutex_unlock(&lock);
    return (void *)r;
}

/* Returns the previous parent (0 for a top-level window), or 0 if hWndChild is unknown. */
void *SetParent(void *hWndChild, void *hWndNewParent)
{
    uintptr_t old = 0;
    pthread_mutex_lock(&lock);
    Win *w = find(hWndChild);
    if (w) {
        old = w->parent;
        w->parent = (uintptr_t)hWndNewParent;
    }
    pthread_mutex_unlock(&lock);
    return (void *)old;
}

/* Returns the id of the thread that made the window and writes this process's id. */
int GetWindowThreadProcessId(void *hWnd, int *lpdwProcessId)
{
    int tid = 0;
    pthread_mutex_lock(&lock);
    Win *w = find(hWnd);
    if (w) tid = w->tid;
    pthread_mutex_unlock(&lock);
    if (tid && lpdwProcessId) *lpdwProcessId = (int)getpid();
    return tid;
}

typedef int (*EnumThreadProc)(void *hWnd, int *lParam);

/* Calls back for each top-level window made on that thread until the callback returns 0.
 * Returns nonzero only if windows were found and every callback returned nonzero. */
int EnumThreadWindows(int dwThreadId, EnumThreadProc lpfn, int *lParam)
{
    uintptr_t list[MAXWIN];
    int n = 0;
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAXWIN; i++)
        if (wins[i].h && wins[i].tid == dwThreadId && wins[i].parent == 0) list[n++] = wins[i].h;
    pthread_mutex_unlock(&lock);
    if (lpfn == NULL) return 0;
    for (int i = 0; i < n; i++)     /* the lock is not held: the callback calls back into us */
        if (IsWindow((void *)list[i]) && lpfn((void *)list[i], lParam) == 0) return 0;
    return n > 0;
}

/* Calls that report success and change nothing. */
void *GetSystemMenu(void *hWnd, int bRevert) { (void)hWnd; return bRevert ? NULL : (void *)1; }
int RemoveMenu(void *hMenu, int uPosition, int uFlags) { (void)hMenu; (void)uPosition; (void)uFlags; return 1; }
int OpenClipboard(void *hWndNewOwner) { (void)hWndNewOwner; return 1; }
int EmptyClipboard(void) { return 1; }
int CloseClipboard(void) { return 1; }
void *GetDC(void *hWnd) { (void)hWnd; return (void *)1; }
int ReleaseDC(void *hWnd, void *hDC) { (void)hWnd; (void)hDC; return 1; }
int SendMessage(void *hWnd, unsigned int Msg, int wParam, int lParam)
{
    (void)hWnd; (void)Msg; (void)wParam; (void)lParam;
    return 0;
}

/* ---------------------------------------------------------------- gdi32 */

/* The display's logical DPI: 96 for LOGPIXELSX (88) and LOGPIXELSY (90), 0 for anything else. */
int GetDeviceCaps(void *hdc, int nIndex)
{
    (void)hdc;
    return (nIndex == 88 || nIndex == 90) ? 96 : 0;
}

/* ---------------------------------------------------------------- VALVITIXUtil */

/* Undoes /proc/mounts' octal escapes (\040 for a space) in place. */
static void unescapeMount(char *s)
{
    char *o = s;
    for (; *s; s++) {
        if (s[0] == '\\' && s[1] >= '0' && s[1] <= '3' && s[2] >= '0' && s[2] <= '7' && s[3] >= '0' && s[3] <= '7') {
            *o++ = (char)((s[1] - '0') * 64 + (s[2] - '0') * 8 + (s[3] - '0'));
            s += 3;
        } else {
            *o++ = *s;
        }
    }
    *o = 0;
}

/* The product-disc check: 1 when a volume with that label is mounted, else 0. The label is
 * looked up as udev names it under /dev/disk/by-label (bytes other than letters, digits,
 * "#+-.:=@_" and UTF-8 written as \xNN), and the device it points at must be listed in
 * /proc/mounts. The root path is not used. */
int VALVITIXUtilIsCDROMInsert(const char *lpRootPathName, const char *lpVolumeName)
{
    char link[PATH_MAX], dev[PATH_MAX], line[4096];
    size_t o;
    int found = 0;
    (void)lpRootPathName;
    if (lpVolumeName == NULL || *lpVolumeName == 0) return 0;
    o = (size_t)snprintf(link, sizeof link, "/dev/disk/by-label/");
    for (const unsigned char *p = (const unsigned char *)lpVolumeName; *p && o + 5 < sizeof link; p++) {
        if (isalnum(*p) || *p >= 0x80 || strchr("#+-.:=@_", *p))
            link[o++] = (char)*p;
        else
            o += (size_t)snprintf(link + o, sizeof link - o, "\\x%02x", *p);
    }
    link[o] = 0;
    if (realpath(link, dev) == NULL) return 0;

    FILE *f = fopen("/proc/mounts", "r");
    if (f == NULL) return 0;
    while (!found && fgets(line, sizeof line, f)) {
        char *sp = strchr(line, ' '), mdev[PATH_MAX];
        if (sp == NULL) continue;
        *sp = 0;
        unescapeMount(line);
        if (line[0] == '/' && realpath(line, mdev) && strcmp(mdev, dev) == 0) found = 1;
    }
    fclose(f);
    return found;
}

/* 0 when the window table holds a visible window (another program is open), else 1. */
int VALVITIXUtilIsOtherAppRun(void)
{
    int visible = 0;
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAXWIN; i++)
        if (wins[i].h && wins[i].visible) visible = 1;
    pthread_mutex_unlock(&lock);
    return visible ? 0 : 1;
}

/* Compares case-insensitively, each side with a trailing ".exe" left out. */
static int sameProcessName(const char *a, const char *b)
{
    size_t la = strlen(a), lb = strlen(b);
    if (la >= 4 && strcasecmp(a + la - 4, ".exe") == 0) la -= 4;
    if (lb >= 4 && strcasecmp(b + lb - 4, ".exe") == 0) lb -= 4;
    return la > 0 && la == lb && strncasecmp(a, b, la) == 0;
}

/* Sends SIGKILL to every process of this machine of that name (its /proc/<pid>/comm or the
 * basename of its argv[0]), except the calling process and processes already ended (zombies);
 * returns how many were found. */
int VALVITIXUtilKillProcess(const char *lpProcessName)
{
    int count = 0;
    pid_t self = getpid();
    DIR *d;
    struct dirent *e;
    if (lpProcessName == NULL || *lpProcessName == 0) return 0;
    d = opendir("/proc");
    if (d == NULL) return 0;
    while ((e = readdir(d)) != NULL) {
        char path[64], buf[4096], *p;
        FILE *f;
        size_t n;
        int match = 0;
        pid_t pid = (pid_t)strtol(e->d_name, &p, 10);
        if (*p != 0 || pid <= 0 || pid == self) continue;

        snprintf(path, sizeof path, "/proc/%d/stat", (int)pid);
        if ((f = fopen(path, "r")) == NULL) continue;
        n = fread(buf, 1, sizeof buf - 1, f);
        fclose(f);
        buf[n] = 0;
        p = strrchr(buf, ')');
        if (p == NULL || p[1] == 0 || p[2] == 'Z' || p[2] == 'X') continue;

        snprintf(path, sizeof path, "/proc/%d/comm", (int)pid);
        if ((f = fopen(path, "r")) != NULL) {
            if (fgets(buf, sizeof buf, f)) {
                buf[strcspn(buf, "\n")] = 0;
                match = sameProcessName(buf, lpProcessName);
            }
            fclose(f);
        }
        snprintf(path, sizeof path, "/proc/%d/cmdline", (int)pid);
        if (!match && (f = fopen(path, "r")) != NULL) {
            n = fread(buf, 1, sizeof buf - 1, f);
            fclose(f);
            buf[n] = 0;                      /* argv[0] ends at its own NUL */
            p = strrchr(buf, '/');
            match = sameProcessName(p ? p + 1 : buf, lpProcessName);
        }
        if (match) {
            count++;
            kill(pid, SIGKILL);
        }
    }
    closedir(d);
    return count;
}
