/*
 * Stand-in for Windows' user32.dll under Mono on Linux (libuser32.so, mapped by <dllmap> in the
 * .config of each assembly that imports user32): only the functions the program declares.
 * A window handle here is a Mono System.Windows.Forms handle, not an X window, so each function
 * works through Mono's own Windows Forms (Control, Form, XplatUI) by the Mono embedding API; its
 * symbols resolve against the running mono process, which is why nothing is linked.
 * Mono has no CBT hooks: SetWindowsHookEx installs none and says so by returning 0.
 */
#define _GNU_SOURCE
#include <stdint.h>
#include <unistd.h>
#include <sys/syscall.h>
#include <mono/metadata/appdomain.h>
#include <mono/metadata/class.h>
#include <mono/metadata/debug-helpers.h>
#include <mono/metadata/image.h>
#include <mono/metadata/object.h>

#define SWF "System.Windows.Forms"
#define AW_HIDE 0x10000
#define GWL_HWNDPARENT (-8)
#define SWP_NOSIZE 0x1
#define SWP_NOMOVE 0x2

/* The method that desc names ("Namespace.Class:Method(types)") in a loaded assembly. */
static MonoMethod *method(const char *image, const char *desc)
{
    MonoImage *img = mono_image_loaded(image);
    MonoMethodDesc *d;
    MonoMethod *m;

    if (img == NULL)
        return NULL;
    d = mono_method_desc_new(desc, 1);
    m = mono_method_desc_search_in_image(d, img);
    mono_method_desc_free(d);
    return m;
}

/* Calls it; NULL when it is not there or throws. */
static MonoObject *call(const char *image, const char *desc, void *obj, void **args)
{
    MonoMethod *m = method(image, desc);
    MonoObject *exc = NULL, *r;

    if (m == NULL)
        return NULL;
    r = mono_runtime_invoke(m, obj, args, &exc);
    return exc != NULL ? NULL : r;
}

static void *unbox_ptr(MonoObject *r)
{
    return r != NULL ? *(void **)mono_object_unbox(r) : NULL;
}

static MonoObject *control(void *hwnd)
{
    void *args[] = { &hwnd };
    return call(SWF, SWF ".Control:FromHandle(intptr)", NULL, args);
}

static void *handle(MonoObject *ctl)
{
    return ctl != NULL ? unbox_ptr(call(SWF, SWF ".Control:get_Handle()", ctl, NULL)) : NULL;
}

/* The window is shown or hidden at once; the animation itself is not drawn. */
int AnimateWindow(void *hwnd, int time, int flags)
{
    MonoObject *c = control(hwnd);

    if (c == NULL)
        return 0;
    call(SWF, (flags & AW_HIDE) ? SWF ".Control:Hide()" : SWF ".Control:Show()", c, NULL);
    return 1;
}

/* The message goes to the window's WndProc through Mono's own dispatcher. */
void *SendMessage(void *hwnd, int msg, intptr_t wparam, intptr_t lparam)
{
    void *w = (void *)wparam, *l = (void *)lparam;
    void *args[] = { &hwnd, &msg, &w, &l };

    return unbox_ptr(call(SWF, SWF ".XplatUI:SendMessage(intptr," SWF ".Msg,intptr,intptr)", NULL, args));
}

void *SetParent(void *child, void *parent)
{
    void *args[] = { &child, &parent };

    return unbox_ptr(call(SWF, SWF ".XplatUI:SetParent(intptr,intptr)", NULL, args));
}

/* GWL_HWNDPARENT: the owner of a form, the parent of any other control. */
intptr_t GetWindowLong(void *hwnd, int index)
{
    MonoObject *c = control(hwnd);
    MonoClass *form = mono_class_from_name(mono_image_loaded(SWF), SWF, "Form");

    if (c == NULL || index != GWL_HWNDPARENT)
        return 0;
    return (intptr_t)handle(call(SWF, mono_object_isinst(c, form) ? SWF ".Form:get_Owner()"
                                                                   : SWF ".Control:get_Parent()", c, NULL));
}

/* Left, top, right, bottom on the screen. */
int GetWindowRect(void *hwnd, int *rect)
{
    MonoObject *c = control(hwnd), *p, *r;
    int *b;

    if (c == NULL || (r = call(SWF, SWF ".Control:get_Bounds()", c, NULL)) == NULL)
        return 0;
    if ((p = call(SWF, SWF ".Control:get_Parent()", c, NULL)) != NULL) {
        void *args[] = { mono_object_unbox(r) };
        if ((r = call(SWF, SWF ".Control:RectangleToScreen(System.Drawing.Rectangle)", p, args)) == NULL)
            return 0;
    }
    b = (int *)mono_object_unbox(r);            /* x, y, width, height */
    rect[0] = b[0];
    rect[1] = b[1];
    rect[2] = b[0] + b[2];
    rect[3] = b[1] + b[3];
    return 1;
}

/* What the window shows on the screen is copied onto the device context (under Mono the hdc of a
 * Graphics is its GDI+ graphics). */
int PrintWindow(void *hwnd, void *hdc, unsigned int flags)
{
    int rect[4], zero = 0, size[2];
    void *hargs[] = { &hdc };
    MonoObject *g;

    if (!GetWindowRect(hwnd, rect)
        || (g = call("System.Drawing", "System.Drawing.Graphics:FromHdc(intptr)", NULL, hargs)) == NULL)
        return 0;
    size[0] = rect[2] - rect[0];
    size[1] = rect[3] - rect[1];
    void *args[] = { &rect[0], &rect[1], &zero, &zero, size };
    call("System.Drawing", "System.Drawing.Graphics:CopyFromScreen(int,int,int,int,System.Drawing.Size)", g, args);
    call("System.Drawing", "System.Drawing.Graphics:Dispose()", g, NULL);
    return 1;
}

/* Moves and/or sizes the window; the z-order and activation flags have nothing to act on here. */
int SetWindowPos(void *hwnd, void *after, int x, int y, int cx, int cy, unsigned int flags)
{
    MonoObject *c = control(hwnd);
    int specified = ((flags & SWP_NOMOVE) ? 0 : 3) | ((flags & SWP_NOSIZE) ? 0 : 12);
    void *args[] = { &x, &y, &cx, &cy, &specified };

    if (c == NULL)
        return 0;
    call(SWF, SWF ".Control:SetBounds(int,int,int,int," SWF ".BoundsSpecified)", c, args);
    return 1;
}

void *SetWindowsHookEx(int id, void *proc, void *hmod, uintptr_t thread)
{
    return NULL;
}

intptr_t CallNextHookEx(void *hook, int code, intptr_t wparam, intptr_t lparam)
{
    return 0;
}

int UnhookWindowsHookEx(void *hook)
{
    return 0;
}

/* kernel32's on Windows; mapped here by a <dllentry>. */
unsigned int GetCurrentThreadId(void)
{
    return (unsigned int)syscall(SYS_gettid);
}
