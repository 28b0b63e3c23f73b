/* Stand-in for the Win32 functions the add-in's Declare statements name (user32, kernel32, shell32,
 * shlwapi), for Mono on Linux. Keys and pointer come from the X server; the window functions are plain calls.
 * LCMapString converts simplified and traditional Chinese through ICU; keybd_event, mouse_event and SetCursorPos act on the
 * X server through XTest.
 * Not Windows; see README. Built by stubs/Stubs.vbproj as libuser32.so, libkernel32.so, libshell32.so and
 * libshlwapi.so. */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <sys/stat.h>

static Display *display(void) {
    static Display *d;
    static int tried;
    if (!tried) { tried = 1; d = XOpenDisplay(NULL); }
    return d;
}

static int key_down(Display *d, const char *keys, KeySym sym) {
    KeyCode code = XKeysymToKeycode(d, sym);
    return code && (keys[code / 8] & (1 << (code % 8)));
}

/* Bit 15 set (a negative short) while the virtual key is held down. */
short GetKeyState(int vk) {
    Display *d = display();
    char keys[32];
    KeySym a = 0, b = 0;
    if (!d) return 0;
    XQueryKeymap(d, keys);
    switch (vk) {
    case 16: a = XK_Shift_L; b = XK_Shift_R; break;
    case 17: a = XK_Control_L; b = XK_Control_R; break;
    case 18: a = XK_Alt_L; b = XK_Alt_R; break;
    default:
        if (vk >= 'A' && vk <= 'Z') a = XK_a + (vk - 'A');
        else if (vk >= '0' && vk <= '9') a = XK_0 + (vk - '0');
        else return 0;
    }
    return (key_down(d, keys, a) || (b && key_down(d, keys, b))) ? (short)0x8000 : 0;
}

short GetAsyncKeyState(int vk) { return GetKeyState(vk); }

typedef struct { int x, y; } POINT;

int GetCursorPos(POINT *p) {
    Display *d = display();
    Window root, child;
    int wx, wy;
    unsigned int mask;
    p->x = p->y = 0;
    if (!d) return 0;
    return XQueryPointer(d, DefaultRootWindow(d), &root, &child, &p->x, &p->y, &wx, &wy, &mask) ? 1 : 0;
}

/* Windows paths: backslashes become slashes. */
static char *local_path(const char *s) {
    char *p = strdup(s ? s : ""), *c;
    for (c = p; *c; c++) if (*c == '\\') *c = '/';
    return p;
}

int PathFileExistsA(const char *path) {
    struct stat st;
    char *p = local_path(path);
    int ok = stat(p, &st) == 0;
    free(p);
    return ok;
}

/* Opens the file, folder or address with xdg-open where present; above 32 means success. */
int ShellExecuteA(int hwnd, const char *op, const char *file, const char *params, const char *dir, int show) {
    char *p = local_path(file);
    pid_t pid;
    if (access("/usr/bin/xdg-open", X_OK) != 0) { free(p); return 2; }
    pid = fork();
    if (pid == 0) {
        execl("/usr/bin/xdg-open", "xdg-open", p, (char *)NULL);
        _exit(127);
    }
    free(p);
    return pid > 0 ? 42 : 2;
}

void Sleep(int ms) { usleep((useconds_t)ms * 1000); }

int SetActiveWindow(int hwnd) { return hwnd; }
int ReleaseCapture(void) { return 1; }
int SendMessageA(int hwnd, int msg, int wparam, int lparam) { return 0; }
static int window_long;
int GetWindowLongA(int hwnd, int index) { return window_long; }
int SetWindowLongA(int hwnd, int index, int value) { int old = window_long; window_long = value; return old; }
int GetWindowLong(int hwnd, int index) { return GetWindowLongA(hwnd, index); }
int SetWindowLong(int hwnd, int index, int value) { return SetWindowLongA(hwnd, index, value); }
int SetLayeredWindowAttributes(int hwnd, int key, int alpha, int flags) { return 1; }

/* LCMAP_SIMPLIFIED_CHINESE (0x02000000) and LCMAP_TRADITIONAL_CHINESE (0x04000000) through ICU's Hant-Hans
 * and Hans-Hant transliterators; UTF-8 in and out (Mono passes ANSI strings as UTF-8), counts in bytes. Other
 * flags copy the text. Returns the bytes written, 0 on failure. */
#include <unicode/utrans.h>
#include <unicode/ustring.h>

int LCMapStringA(int locale, int flags, const char *src, int src_len, char *dst, int dst_len) {
    UErrorCode err = U_ZERO_ERROR;
    const char *id = (flags & 0x02000000) ? "Hant-Hans" : (flags & 0x04000000) ? "Hans-Hant" : NULL;
    int32_t n16 = 0, cap, limit, written = 0;
    UChar *buf;
    UTransliterator *t;
    UChar uid[16];
    if (!src || !dst || dst_len <= 0) return 0;
    if (src_len < 0) src_len = (int)strlen(src);
    if (!id) {
        int n = src_len < dst_len ? src_len : dst_len;
        memcpy(dst, src, n);
        return n;
    }
    cap = src_len * 2 + 16;
    buf = malloc(sizeof(UChar) * cap);
    u_strFromUTF8(buf, cap, &n16, src, src_len, &err);
    u_uastrcpy(uid, id);
    t = utrans_openU(uid, -1, UTRANS_FORWARD, NULL, 0, NULL, &err);
    limit = n16;
    if (U_SUCCESS(err)) utrans_transUChars(t, buf, &n16, cap, 0, &limit, &err);
    if (t) utrans_close(t);
    if (U_SUCCESS(err)) u_strToUTF8(dst, dst_len, &written, buf, n16, &err);
    free(buf);
    if (err == U_BUFFER_OVERFLOW_ERROR || err == U_STRING_NOT_TERMINATED_WARNING) return dst_len;
    return U_SUCCESS(err) ? written : 0;
}

/* keybd_event: presses (flags 0) or releases (KEYEVENTF_KEYUP, 2) a virtual key on the X server through XTest,
 * so GetKeyState sees it as the user's keyboard. */
#include <X11/extensions/XTest.h>

void keybd_event(unsigned char vk, unsigned char scan, int flags, long extra) {
    Display *d = display();
    KeySym sym;
    KeyCode code;
    if (!d) return;
    switch (vk) {
    case 16: sym = XK_Shift_L; break;
    case 17: sym = XK_Control_L; break;
    case 18: sym = XK_Alt_L; break;
    default:
        if (vk >= 'A' && vk <= 'Z') sym = XK_a + (vk - 'A');
        else if (vk >= 112 && vk <= 135) sym = XK_F1 + (vk - 112);
        else if (vk >= 37 && vk <= 40) sym = XK_Left + (vk - 37);
        else return;
    }
    code = XKeysymToKeycode(d, sym);
    if (!code) return;
    XTestFakeKeyEvent(d, code, (flags & 2) ? False : True, CurrentTime);
    XSync(d, False);
}

int SetCursorPos(int x, int y) {
    Display *d = display();
    if (!d) return 0;
    XWarpPointer(d, None, DefaultRootWindow(d), 0, 0, 0, 0, x, y);
    XSync(d, False);
    return 1;
}

/* mouse_event: MOUSEEVENTF_LEFTDOWN (2) and LEFTUP (4) press and release the left button where the pointer is,
 * RIGHTDOWN (8) and RIGHTUP (16) the right one. */
void mouse_event(int flags, int dx, int dy, int data, long extra) {
    Display *d = display();
    if (!d) return;
    if (flags & 2) XTestFakeButtonEvent(d, 1, True, CurrentTime);
    if (flags & 4) XTestFakeButtonEvent(d, 1, False, CurrentTime);
    if (flags & 8) XTestFakeButtonEvent(d, 3, True, CurrentTime);
    if (flags & 16) XTestFakeButtonEvent(d, 3, False, CurrentTime);
    XSync(d, False);
}
