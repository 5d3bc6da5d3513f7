/* Stand-in for the Windows user32 calls that Game Info (and the other plug-ins) make, built
 * against Xlib for Mono's dllmap. GetAsyncKeyState answers from the X server's real key and
 * pointer state, so keys sent with xdotool reach it; FindWindow looks windows up by title;
 * ShowWindow and SetForegroundWindow map, unmap, raise and focus them. */
#include <X11/Xlib.h>
#include <X11/keysym.h>
#include <X11/Xutil.h>
#include <string.h>

static Display *display;

static Display *open_display(void)
{
    if (!display) {
        XInitThreads();
        display = XOpenDisplay(NULL);
    }
    return display;
}

static int key_down(Display *d, KeySym sym)
{
    char keys[32];
    KeyCode code = XKeysymToKeycode(d, sym);
    if (!code) return 0;
    XQueryKeymap(d, keys);
    return (keys[code / 8] >> (code % 8)) & 1;
}

static int button_down(Display *d, unsigned int mask)
{
    Window root, child;
    int rx, ry, wx, wy;
    unsigned int state = 0;
    XQueryPointer(d, DefaultRootWindow(d), &root, &child, &rx, &ry, &wx, &wy, &state);
    return (state & mask) != 0;
}

/* Windows virtual-key codes the plug-ins read, and their X key symbols. */
int GetAsyncKeyState(int vk)
{
    Display *d = open_display();
    int down = 0;
    if (!d) return 0;
    switch (vk) {
    case 0x01: down = button_down(d, Button1Mask); break;
    case 0x02: down = button_down(d, Button3Mask); break;
    case 0x04: down = button_down(d, Button2Mask); break;
    case 0x09: down = key_down(d, XK_Tab); break;
    case 0x0D: down = key_down(d, XK_Return); break;
    case 0x10: down = key_down(d, XK_Shift_L) || key_down(d, XK_Shift_R); break;
    case 0x11: down = key_down(d, XK_Control_L) || key_down(d, XK_Control_R); break;
    case 0x12: down = key_down(d, XK_Alt_L) || key_down(d, XK_Alt_R); break;
    case 0x1B: down = key_down(d, XK_Escape); break;
    case 0x20: down = key_down(d, XK_space); break;
    case 0x25: down = key_down(d, XK_Left); break;
    case 0x26: down = key_down(d, XK_Up); break;
    case 0x27: down = key_down(d, XK_Right); break;
    case 0x28: down = key_down(d, XK_Down); break;
    default:
        if ((vk >= '0' && vk <= '9') || (vk >= 'A' && vk <= 'Z'))
            down = key_down(d, (KeySym)(vk >= 'A' ? vk + ('a' - 'A') : vk));
    }
    return down ? 0x8000 : 0;
}

static Window find_titled(Display *d, Window w, const char *title)
{
    Window root, parent, *children = NULL, found = 0;
    unsigned int n = 0, i;
    char *name = NULL;
    if (XFetchName(d, w, &name) && name) {
        int same = strcmp(name, title) == 0;
        XFree(name);
        if (same) return w;
    }
    if (XQueryTree(d, w, &root, &parent, &children, &n)) {
        for (i = 0; i < n && !found; i++) found = find_titled(d, children[i], title);
        if (children) XFree(children);
    }
    return found;
}

/* The window with this title (the class is not looked at), or 0. */
long FindWindow(const char *class_name, const char *title)
{
    Display *d = open_display();
    (void)class_name;
    if (!d || !title) return 0;
    return (long)find_titled(d, DefaultRootWindow(d), title);
}

int ShowWindow(long window, int command)
{
    Display *d = open_display();
    if (!d || !window) return 0;
    if (command == 0) XUnmapWindow(d, (Window)window); else XMapRaised(d, (Window)window);
    XFlush(d);
    return 1;
}

long SetForegroundWindow(long window)
{
    Display *d = open_display();
    if (!d || !window) return 0;
    XRaiseWindow(d, (Window)window);
    XSetInputFocus(d, (Window)window, RevertToParent, CurrentTime);
    XFlush(d);
    return 1;
}
