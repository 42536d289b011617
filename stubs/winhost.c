/* Stand-in for the Windows desktop that the program drives: the taskbar windows of user32
 * (FindWindowEx, ShowWindow), desktop composition of dwmapi (DwmIsCompositionEnabled,
 * DwmEnableComposition, DwmExtendFrameIntoClientArea) and gdi32's CreateCompatibleDC, DeleteDC and
 * DeleteObject.
 * Built as libwinhost.so, which Mono loads for user32, dwmapi.dll and gdi32.dll through the
 * dllmap lines that stubs/env.sh writes, and, with WINHOST_COMMAND, as stubs/winhost, the
 * desktop's own controls (see main below).
 * The state (windows, composition, margins) lives in the text file $WINHOST_DIR/state
 * (default ~/.winhost/state), so that it outlasts the program as the real taskbar does. */
#include <X11/Xlib.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>

#define MAX_WINDOWS 16
typedef struct { long hwnd, parent; char cls[64]; int show; } Window_;
typedef struct { long hwnd; int left, right, top, bottom; } Margins;
static struct { int composition, nwin, nmar; Window_ win[MAX_WINDOWS]; Margins mar[MAX_WINDOWS]; } desk;
static const char *show_names[] = { "hidden", "normal", "minimized", "maximized" };

static const char *state_path(void)
{
    static char path[4096];
    const char *dir = getenv("WINHOST_DIR");
    char home_dir[4000];
    if (!dir) { snprintf(home_dir, sizeof home_dir, "%s/.winhost", getenv("HOME")); dir = home_dir; }
    mkdir(dir, 0755);
    snprintf(path, sizeof path, "%s/state", dir);
    return path;
}

static void add_window(long hwnd, long parent, const char *cls)
{
    Window_ *w = &desk.win[desk.nwin++];
    w->hwnd = hwnd; w->parent = parent; w->show = 1;
    snprintf(w->cls, sizeof w->cls, "%s", cls);
}

/* A fresh desktop holds the taskbar: Shell_TrayWnd, TrayNotifyWnd inside it, TrayClockWClass
 * inside that, all shown; composition is off. */
static void load(void)
{
    FILE *f = fopen(state_path(), "r");
    char line[256], word[64], cls[64];
    memset(&desk, 0, sizeof desk);
    if (!f) {
        add_window(0x10010, 0, "Shell_TrayWnd");
        add_window(0x10020, 0x10010, "TrayNotifyWnd");
        add_window(0x10030, 0x10020, "TrayClockWClass");
        return;
    }
    while (fgets(line, sizeof line, f)) {
        Window_ *w = &desk.win[desk.nwin];
        Margins *m = &desk.mar[desk.nmar];
        if (sscanf(line, "composition %63s", word) == 1)
            desk.composition = strcmp(word, "on") == 0;
        else if (desk.nwin < MAX_WINDOWS &&
                 sscanf(line, "window %lx parent %lx %63s %63s", &w->hwnd, &w->parent, cls, word) == 4) {
            snprintf(w->cls, sizeof w->cls, "%s", cls);
            for (w->show = 0; w->show < 3 && strcmp(show_names[w->show], word); w->show++) ;
            desk.nwin++;
        } else if (desk.nmar < MAX_WINDOWS &&
                   sscanf(line, "margins %lx %d %d %d %d", &m->hwnd, &m->left, &m->right, &m->top, &m->bottom) == 5)
            desk.nmar++;
    }
    fclose(f);
}

static void save(void)
{
    FILE *f = fopen(state_path(), "w");
    int i;
    if (!f) return;
    fprintf(f, "composition %s\n", desk.composition ? "on" : "off");
    for (i = 0; i < desk.nwin; i++)
        fprintf(f, "window %#lx parent %#lx %s %s\n", desk.win[i].hwnd, desk.win[i].parent,
                desk.win[i].cls, show_names[desk.win[i].show]);
    for (i = 0; i < desk.nmar; i++)
        fprintf(f, "margins %#lx %d %d %d %d\n", desk.mar[i].hwnd, desk.mar[i].left,
                desk.mar[i].right, desk.mar[i].top, desk.mar[i].bottom);
    fclose(f);
}

/* Windows sends a message to every top-level window. Mono's X11 driver turns a ClientMessage of
 * type _SWF_PostMessageAtom into a window message for the handle in l[0]; a top-level window's
 * handle is an X window one level below a child of the root, so each child of the root is sent
 * one event for each of its own children. */
static int ignore_error(Display *dpy, XErrorEvent *error) { (void)dpy; (void)error; return 0; }

static void broadcast(long msg)
{
    Display *dpy = XOpenDisplay(NULL);
    Window root, parent, *tops, *kids;
    unsigned int ntops, nkids, i, j;
    XEvent ev;
    int (*old_handler)(Display *, XErrorEvent *);
    if (!dpy) return;
    /* A window may go away while the tree is walked; Xlib's own handler would end the process. */
    old_handler = XSetErrorHandler(ignore_error);
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.message_type = XInternAtom(dpy, "_SWF_PostMessageAtom", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[1] = msg;
    if (XQueryTree(dpy, DefaultRootWindow(dpy), &root, &parent, &tops, &ntops)) {
        for (i = 0; i < ntops; i++) {
            if (!XQueryTree(dpy, tops[i], &root, &parent, &kids, &nkids)) continue;
            for (j = 0; j < nkids; j++) {
                ev.xclient.window = tops[i];
                ev.xclient.data.l[0] = kids[j];
                XSendEvent(dpy, tops[i], False, NoEventMask, &ev);
            }
            if (kids) XFree(kids);
        }
        if (tops) XFree(tops);
    }
    XSync(dpy, False);
    XSetErrorHandler(old_handler);
    XCloseDisplay(dpy);
}

int FindWindowEx(int parent, int child_after, const char *cls, const char *title)
{
    int i, passed = child_after == 0;
    load();
    for (i = 0; i < desk.nwin; i++) {
        if (desk.win[i].parent != parent) continue;
        if (!passed) { passed = desk.win[i].hwnd == child_after; continue; }
        /* The stand-in's windows have no title, so only a NULL or empty one matches. */
        if ((!cls || strcasecmp(desk.win[i].cls, cls) == 0) && (!title || !*title))
            return desk.win[i].hwnd;
    }
    return 0;
}

int ShowWindow(int hwnd, int cmd)
{
    int i, was_visible;
    load();
    for (i = 0; i < desk.nwin; i++) {
        if (hwnd == 0 || desk.win[i].hwnd != hwnd) continue;
        was_visible = desk.win[i].show != 0;
        desk.win[i].show = cmd >= 0 && cmd <= 3 ? cmd : 1;
        save();
        return was_visible;
    }
    return 0;
}

int DwmIsCompositionEnabled(int *enabled)
{
    load();
    *enabled = desk.composition;
    return 0;
}

/* The program declares it PreserveSig False with an Object result, so a pointer for that result
 * follows the BOOL; it is left alone. */
int DwmEnableComposition(int enable, void *result)
{
    int changed;
    (void)result;
    load();
    changed = desk.composition != (enable != 0);
    desk.composition = enable != 0;
    save();
    if (changed) broadcast(0x31E);
    return 0;
}

typedef struct { int left, right, top, bottom; } MARGINS;
int DwmExtendFrameIntoClientArea(void *hwnd, const MARGINS *m)
{
    int i;
    load();
    for (i = 0; i < desk.nmar && desk.mar[i].hwnd != (long)hwnd; i++) ;
    if (i == MAX_WINDOWS) i--;
    else if (i == desk.nmar) desk.nmar++;
    desk.mar[i] = (Margins){ (long)hwnd, m->left, m->right, m->top, m->bottom };
    save();
    return 0;
}

/* A process holds a bounded number of DCs, here MAX_DCS: CreateCompatibleDC gives NULL while
 * that many are live, until DeleteDC lets one go. */
#define MAX_DCS 64
static long live_dc[MAX_DCS];

void *CreateCompatibleDC(void *hdc)
{
    static long last_dc = 0x20000;
    int i;
    (void)hdc;
    for (i = 0; i < MAX_DCS && live_dc[i]; i++) ;
    if (i == MAX_DCS) return NULL;
    return (void *)(live_dc[i] = ++last_dc);
}

int DeleteDC(void *hdc)
{
    int i;
    for (i = 0; i < MAX_DCS; i++)
        if (hdc && live_dc[i] == (long)hdc) { live_dc[i] = 0; return 1; }
    return 0;
}

/* The objects that the program deletes (a font from Font.ToHfont, which under Mono is the font
 * itself, and a DIB section) are not the stand-in's: nothing is freed. */
int DeleteObject(void *object)
{
    return object != NULL;
}

#ifdef WINHOST_COMMAND
/* stubs/winhost, the desktop's own controls:
 *   winhost                                 prints the state
 *   winhost composition on|off              switches composition and broadcasts &H31E
 *   winhost color AARRGGBB [glass|opaque]   writes HKCU\Software\Microsoft\Windows\DWM and broadcasts &H320
 *   winhost setup                           creates the keys that every Windows has and a fresh Mono registry lacks
 * The registry is Mono's: HKCU under ~/.mono/registry/CurrentUser, HKCR under
 * $MONO_REGISTRY_PATH/ClassesRoot (default /etc/mono/registry), one lower-cased folder a key. */
static const char *key_dir(const char *root, const char *key)
{
    static char path[4096];
    const char *store = getenv("MONO_REGISTRY_PATH");
    char *p;
    if (strcmp(root, "HKCU") == 0)
        snprintf(path, sizeof path, "%s/.mono/registry/CurrentUser/%s", getenv("HOME"), key);
    else
        snprintf(path, sizeof path, "%s/ClassesRoot/%s", store ? store : "/etc/mono/registry", key);
    for (p = path + 1; *p; p++)
        if (*p == '/') { *p = 0; mkdir(path, 0755); *p = '/'; }
    mkdir(path, 0755);
    return path;
}

/* The values file of HKCU\Software\Microsoft\Windows\DWM, its key created when absent. */
static const char *dwm_values(void)
{
    static char path[4200];
    snprintf(path, sizeof path, "%s/values.xml", key_dir("HKCU", "software/microsoft/windows/dwm"));
    return path;
}

static void write_dwm(unsigned int color, int opaque_blend)
{
    FILE *f;
    if (!(f = fopen(dwm_values(), "w"))) { perror(dwm_values()); exit(1); }
    fprintf(f, "<values>\n<value name=\"ColorizationColor\"\ntype=\"int\">%d</value>\n"
               "<value name=\"ColorizationOpaqueBlend\"\ntype=\"int\">%d</value>\n</values>\n",
            (int)color, opaque_blend);
    fclose(f);
}

static int read_opaque_blend(void)
{
    char text[4096] = "";
    const char *at;
    FILE *f;
    if ((f = fopen(dwm_values(), "r"))) { text[fread(text, 1, sizeof text - 1, f)] = 0; fclose(f); }
    at = strstr(text, "name=\"ColorizationOpaqueBlend\"");
    return at && (at = strchr(at, '>')) ? atoi(at + 1) : 0;
}

int main(int argc, char **argv)
{
    struct stat st;
    FILE *f;
    int c;
    load();
    if (argc == 1) {
        save();
        if ((f = fopen(state_path(), "r"))) { while ((c = fgetc(f)) != EOF) putchar(c); fclose(f); }
    } else if (argc == 3 && strcmp(argv[1], "composition") == 0 &&
               (strcmp(argv[2], "on") == 0 || strcmp(argv[2], "off") == 0)) {
        desk.composition = strcmp(argv[2], "on") == 0;
        save();
        broadcast(0x31E);
    } else if ((argc == 3 || argc == 4) && strcmp(argv[1], "color") == 0 && strlen(argv[2]) == 8 &&
               strspn(argv[2], "0123456789abcdefABCDEF") == 8 &&
               (argc == 3 || strcmp(argv[3], "glass") == 0 || strcmp(argv[3], "opaque") == 0)) {
        write_dwm(strtoul(argv[2], NULL, 16), argc == 3 ? read_opaque_blend() : strcmp(argv[3], "opaque") == 0);
        broadcast(0x320);
    } else if (argc == 2 && strcmp(argv[1], "setup") == 0) {
        key_dir("HKCU", "software/microsoft/windows/currentversion/run");
        key_dir("HKCU", "software/microsoft/windows/currentversion/policies");
        key_dir("HKCR", "desktopbackground/shell");
        if (stat(dwm_values(), &st) != 0) write_dwm(0xC40078D7, 0);
    } else {
        fprintf(stderr, "usage: winhost [composition on|off | color AARRGGBB [glass|opaque] | setup]\n");
        return 2;
    }
    return 0;
}
#endif
