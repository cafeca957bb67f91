/* Stand-in for the Windows user32.dll calls that the program makes (Form1, NativeMethods,
 * ModuleSyncTextbox1n6), so that they run under Mono, mapped by the dllmap in src/App.config.
 * Under Mono a TextBox's scroll bars are its own (TextBoxBase's vscroll and hscroll, Value in
 * pixels), and these calls work on them through the Mono embedding API of the running mono:
 * GetScrollPos reads a bar's position, SetScrollPos moves it within its range and returns the
 * previous one, and WM_VSCROLL / WM_HSCROLL with SB_THUMBPOSITION scroll to wParam's high word.
 * A handle that is no text box, GetDlgItem and other messages answer 0. */
#include <stdint.h>
#include <mono/metadata/class.h>
#include <mono/metadata/image.h>
#include <mono/metadata/object.h>

#define SB_HORZ 0
#define SB_VERT 1
#define WM_HSCROLL 0x114
#define WM_VSCROLL 0x115
#define SB_THUMBPOSITION 4

static MonoClass *textBoxBase, *scrollBar;
static MonoMethod *fromHandle;

/* The text box's own bar (SB_VERT or SB_HORZ) for a window handle, or NULL. */
static MonoObject *bar_of(intptr_t hwnd, int bar)
{
    MonoObject *exc = NULL, *control, *found = NULL;
    if (!fromHandle) {
        MonoImage *forms = mono_image_loaded("System.Windows.Forms");
        if (!forms)
            return NULL;
        textBoxBase = mono_class_from_name(forms, "System.Windows.Forms", "TextBoxBase");
        scrollBar = mono_class_from_name(forms, "System.Windows.Forms", "ScrollBar");
        fromHandle = mono_class_get_method_from_name(
            mono_class_from_name(forms, "System.Windows.Forms", "Control"), "FromHandle", 1);
    }
    void *args[] = { &hwnd };
    control = mono_runtime_invoke(fromHandle, NULL, args, &exc);
    if (exc || !control || !mono_object_isinst(control, textBoxBase))
        return NULL;
    mono_field_get_value(control,
        mono_class_get_field_from_name(textBoxBase, bar == SB_VERT ? "vscroll" : "hscroll"), &found);
    return found;
}

static int get(MonoObject *bar, const char *property)
{
    MonoObject *exc = NULL;
    MonoObject *value = mono_property_get_value(
        mono_class_get_property_from_name(scrollBar, property), bar, NULL, &exc);
    return exc || !value ? 0 : *(int *)mono_object_unbox(value);
}

int GetScrollPos(intptr_t hwnd, int bar)
{
    MonoObject *sb = bar_of(hwnd, bar);
    return sb ? get(sb, "Value") : 0;
}

int SetScrollPos(intptr_t hwnd, int bar, int pos, int redraw)
{
    (void)redraw;
    MonoObject *exc = NULL, *sb = bar_of(hwnd, bar);
    if (!sb)
        return 0;
    int previous = get(sb, "Value");
    /* As on Windows, the last position shows the bar's last page. */
    int last = get(sb, "Maximum") - get(sb, "LargeChange") + 1, first = get(sb, "Minimum");
    pos = pos > last ? last : pos;
    pos = pos < first ? first : pos;
    void *args[] = { &pos };
    mono_property_set_value(mono_class_get_property_from_name(scrollBar, "Value"), sb, args, &exc);
    return previous;
}

intptr_t GetDlgItem(intptr_t dialog, int id)
{
    (void)dialog; (void)id;
    return 0;
}

intptr_t SendMessage(intptr_t hwnd, int msg, intptr_t wparam, intptr_t lparam)
{
    (void)lparam;
    if ((msg == WM_VSCROLL || msg == WM_HSCROLL) && (wparam & 0xFFFF) == SB_THUMBPOSITION)
        SetScrollPos(hwnd, msg == WM_VSCROLL ? SB_VERT : SB_HORZ, (int)(((uint32_t)wparam >> 16) & 0xFFFF), 1);
    return 0;
}
