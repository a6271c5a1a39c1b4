/*
 * Stand-in for user32.dll, which Mono on Linux does not have. Mono loads it as libuser32.so
 * (through LD_LIBRARY_PATH). It holds only what CalvoRo calls:
 *   GetScrollInfo - frmPublicInfo.TimInfo_Tick reads the terms text box's vertical scroll bar
 *                   to know whether the terms were scrolled to their end.
 * It reaches the Windows Forms control through Mono's embedding API, which the mono executable
 * exports: Control.FromHandle, then the scroll bar of the text box.
 */
#include <stdint.h>
#include <stddef.h>

typedef struct _MonoDomain MonoDomain;
typedef struct _MonoImage MonoImage;
typedef struct _MonoClass MonoClass;
typedef struct _MonoMethod MonoMethod;
typedef struct _MonoObject MonoObject;
typedef struct _MonoProperty MonoProperty;
typedef struct _MonoClassField MonoClassField;

extern MonoDomain *mono_domain_get(void);
extern MonoImage *mono_image_loaded(const char *name);
extern MonoClass *mono_class_from_name(MonoImage *image, const char *name_space, const char *name);
extern MonoMethod *mono_class_get_method_from_name(MonoClass *klass, const char *name, int param_count);
extern MonoObject *mono_runtime_invoke(MonoMethod *method, void *obj, void **params, MonoObject **exc);
extern MonoClass *mono_object_get_class(MonoObject *obj);
extern MonoClassField *mono_class_get_field_from_name(MonoClass *klass, const char *name);
extern MonoObject *mono_field_get_value_object(MonoDomain *domain, MonoClassField *field, MonoObject *obj);
extern MonoProperty *mono_class_get_property_from_name(MonoClass *klass, const char *name);
extern MonoObject *mono_property_get_value(MonoProperty *prop, void *obj, void **params, MonoObject **exc);
extern void *mono_object_unbox(MonoObject *obj);

typedef struct {
    int32_t cbSize;
    int32_t fMask;
    int32_t nMin;
    int32_t nMax;
    int32_t nPage;
    int32_t nPos;
    int32_t nTrackPos;
} SCROLLINFO;

#define SIF_RANGE 1
#define SIF_PAGE 2
#define SIF_POS 4
#define SIF_TRACKPOS 16
#define SB_HORZ 0
#define SB_VERT 1

/* Reads the Integer property name of obj into *value; 0 where it cannot be read. */
static int get_int_property(MonoObject *obj, const char *name, int32_t *value)
{
    MonoProperty *prop = mono_class_get_property_from_name(mono_object_get_class(obj), name);
    MonoObject *exc = NULL;
    MonoObject *boxed;

    if (prop == NULL)
        return 0;
    boxed = mono_property_get_value(prop, obj, NULL, &exc);
    if (exc != NULL || boxed == NULL)
        return 0;
    *value = *(int32_t *)mono_object_unbox(boxed);
    return 1;
}

/* Fills lpsi from the scroll bar fnBar (SB_VERT or SB_HORZ) of the text box hWnd, as far as
 * lpsi->fMask asks. Returns 0 where hWnd is no control of this process or has no such bar. */
int GetScrollInfo(void *hWnd, int fnBar, SCROLLINFO *lpsi)
{
    MonoImage *forms = mono_image_loaded("System.Windows.Forms");
    MonoClass *control_class;
    MonoMethod *from_handle;
    MonoClassField *field;
    MonoObject *control, *bar, *exc = NULL;
    void *args[1];
    int32_t min, max, page, pos;

    if (lpsi == NULL || forms == NULL || (fnBar != SB_VERT && fnBar != SB_HORZ))
        return 0;
    control_class = mono_class_from_name(forms, "System.Windows.Forms", "Control");
    if (control_class == NULL)
        return 0;
    from_handle = mono_class_get_method_from_name(control_class, "FromHandle", 1);
    if (from_handle == NULL)
        return 0;
    args[0] = &hWnd;
    control = mono_runtime_invoke(from_handle, NULL, args, &exc);
    if (exc != NULL || control == NULL)
        return 0;
    field = mono_class_get_field_from_name(mono_object_get_class(control), fnBar == SB_VERT ? "vscroll" : "hscroll");
    if (field == NULL)
        return 0;
    bar = mono_field_get_value_object(mono_domain_get(), field, control);
    if (bar == NULL)
        return 0;
    if (!get_int_property(bar, "Minimum", &min) || !get_int_property(bar, "Maximum", &max) ||
        !get_int_property(bar, "LargeChange", &page) || !get_int_property(bar, "Value", &pos))
        return 0;

    if (lpsi->fMask & SIF_RANGE) {
        lpsi->nMin = min;
        lpsi->nMax = max;
    }
    if (lpsi->fMask & SIF_PAGE)
        lpsi->nPage = page;
    if (lpsi->fMask & SIF_POS)
        lpsi->nPos = pos;
    if (lpsi->fMask & SIF_TRACKPOS)
        lpsi->nTrackPos = pos;
    return 1;
}
