/*
 * Stand-in for AHid.dll, user32.dll, setupapi.dll and kernel32.dll (stubs/meter), built as
 * libAHid.so with libuser32.so, libsetupapi.so and libkernel32.so linked to it. Not the real
 * libraries: a thin forwarder into the stand-in meter, MeterStandIn.dll beside this library, which
 * does all the work. The first call opens that assembly in the running Mono and calls its Start,
 * which returns the table of function pointers that every export below calls through.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <libgen.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef uint32_t u32;

/* The order of MeterStandIn.Meter's table. */
enum {
    F_AHID_INIT, F_AHID_REGISTER, F_AHID_DEREGISTER, F_AHID_FIND, F_AHID_ATTACHED, F_AHID_READ,
    F_AHID_WRITE, F_REGISTER_DEVICE_NOTIFICATION, F_GET_CLASS_DEVS, F_ENUM_DEVICE_INTERFACES,
    F_DESTROY_DEVICE_INFO_LIST, F_ENUM_DEVICE_INFO, F_GET_DEVICE_REGISTRY_PROPERTY,
    F_GET_DEVICE_INTERFACE_DETAIL, F_CREATE_FILE, F_WRITE_FILE, F_READ_FILE, F_LAST_ERROR
};

static void **table;
static pthread_once_t started = PTHREAD_ONCE_INIT;

static void *mono(const char *name)
{
    void *function = dlsym(RTLD_DEFAULT, name);
    if (!function) {
        fprintf(stderr, "meter stand-in: %s not found; run the program with mono\n", name);
        abort();
    }
    return function;
}

static void start(void)
{
    void *(*get_root_domain)(void) = mono("mono_get_root_domain");
    void *(*domain_assembly_open)(void *, const char *) = mono("mono_domain_assembly_open");
    void *(*assembly_get_image)(void *) = mono("mono_assembly_get_image");
    void *(*class_from_name)(void *, const char *, const char *) = mono("mono_class_from_name");
    void *(*class_get_method_from_name)(void *, const char *, int) = mono("mono_class_get_method_from_name");
    void *(*runtime_invoke)(void *, void *, void **, void **) = mono("mono_runtime_invoke");
    void *(*object_unbox)(void *) = mono("mono_object_unbox");
    Dl_info self;
    char folder[4096], path[4096 + 32];

    dladdr((void *)start, &self);
    snprintf(folder, sizeof folder, "%s", self.dli_fname);
    snprintf(path, sizeof path, "%s/MeterStandIn.dll", dirname(folder));
    void *assembly = domain_assembly_open(get_root_domain(), path);
    if (!assembly) {
        fprintf(stderr, "meter stand-in: can't open %s\n", path);
        abort();
    }
    void *meter = class_from_name(assembly_get_image(assembly), "MeterStandIn", "Meter");
    void *result = runtime_invoke(class_get_method_from_name(meter, "Start", 0), NULL, NULL, NULL);
    table = *(void ***)object_unbox(result);
}

static void *function(int index)
{
    pthread_once(&started, start);
    return table[index];
}

/* Mono reads errno as the Win32 last error right after the call. */
static void set_last_error(void)
{
    errno = ((int (*)(void))table[F_LAST_ERROR])();
}

#define FORWARD(type, index, signature, ...) \
    type result = ((type(*) signature)function(index))(__VA_ARGS__); \
    set_last_error(); \
    return result;

int AHid_Init(void *hwnd, void *auth)
{ FORWARD(int, F_AHID_INIT, (void *, void *), hwnd, auth) }

int AHid_Register(int *intf, int vid, int pid, int mi, int report_id, int report_size, int type)
{ FORWARD(int, F_AHID_REGISTER, (int *, int, int, int, int, int, int), intf, vid, pid, mi, report_id, report_size, type) }

int AHid_Deregister(int intf)
{ FORWARD(int, F_AHID_DEREGISTER, (int), intf) }

int AHid_Find(int intf)
{ FORWARD(int, F_AHID_FIND, (int), intf) }

int AHid_Attached(int intf, int wparam, int lparam)
{ FORWARD(int, F_AHID_ATTACHED, (int, int, int), intf, wparam, lparam) }

int AHid_Read(int intf, void *buffer, u32 size, u32 *count)
{ FORWARD(int, F_AHID_READ, (int, void *, u32, u32 *), intf, buffer, size, count) }

int AHid_Write(int intf, void *buffer, u32 size, u32 *count)
{ FORWARD(int, F_AHID_WRITE, (int, void *, u32, u32 *), intf, buffer, size, count) }

void *RegisterDeviceNotification(void *hwnd, void *filter, u32 flags)
{ FORWARD(void *, F_REGISTER_DEVICE_NOTIFICATION, (void *, void *, u32), hwnd, filter, flags) }

void *SetupDiGetClassDevs(void *guid, void *enumerator, void *hwnd, u32 flags)
{ FORWARD(void *, F_GET_CLASS_DEVS, (void *, void *, void *, u32), guid, enumerator, hwnd, flags) }

int SetupDiEnumDeviceInterfaces(void *set, void *info, void *guid, u32 index, void *data)
{ FORWARD(int, F_ENUM_DEVICE_INTERFACES, (void *, void *, void *, u32, void *), set, info, guid, index, data) }

int SetupDiDestroyDeviceInfoList(void *set)
{ FORWARD(int, F_DESTROY_DEVICE_INFO_LIST, (void *), set) }

int SetupDiEnumDeviceInfo(void *set, u32 index, void *info)
{ FORWARD(int, F_ENUM_DEVICE_INFO, (void *, u32, void *), set, index, info) }

int SetupDiGetDeviceRegistryProperty(void *set, void *info, u32 property, u32 *type, void *buffer, u32 size, u32 *required)
{ FORWARD(int, F_GET_DEVICE_REGISTRY_PROPERTY, (void *, void *, u32, u32 *, void *, u32, u32 *), set, info, property, type, buffer, size, required) }

int SetupDiGetDeviceInterfaceDetail(void *set, void *data, void *detail, u32 size, u32 *required, void *info)
{ FORWARD(int, F_GET_DEVICE_INTERFACE_DETAIL, (void *, void *, void *, u32, u32 *, void *), set, data, detail, size, required, info) }

void *CreateFile(void *name, u32 access, u32 share, void *security, u32 disposition, u32 flags, void *template_file)
{ FORWARD(void *, F_CREATE_FILE, (void *, u32, u32, void *, u32, u32, void *), name, access, share, security, disposition, flags, template_file) }

int WriteFile(void *file, void *buffer, u32 size, u32 *written, void *overlapped)
{ FORWARD(int, F_WRITE_FILE, (void *, void *, u32, u32 *, void *), file, buffer, size, written, overlapped) }

int ReadFile(void *file, void *buffer, u32 size, u32 *read, void *overlapped)
{ FORWARD(int, F_READ_FILE, (void *, void *, u32, u32 *, void *), file, buffer, size, read, overlapped) }
