/*
 * Stand-in for the RightFax server's COM registration (there is no COM on Linux): Mono's COM
 * interop calls CoCreateInstance in ole32 when the service creates the fax server by its CLSID.
 * This libole32.so hands the call to RightFaxStandIn.dll, the VB stand-in beside this library,
 * inside the running Mono runtime, and returns the COM interface of the object that it creates.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdint.h>
#include <string.h>

#define S_OK 0
#define E_FAIL ((int32_t)0x80004005)
#define REGDB_E_CLASSNOTREG ((int32_t)0x80040154)

typedef void *(*domain_get_fn)(void);
typedef void *(*assembly_open_fn)(void *domain, const char *path);
typedef void *(*assembly_get_image_fn)(void *assembly);
typedef void *(*class_from_name_fn)(void *image, const char *name_space, const char *name);
typedef void *(*method_from_name_fn)(void *klass, const char *name, int param_count);
typedef void *(*runtime_invoke_fn)(void *method, void *obj, void **params, void **exc);
typedef void *(*object_unbox_fn)(void *obj);

int32_t CoCreateInstance(const void *clsid, void *outer, uint32_t context, const void *iid, void **result)
{
    Dl_info self;
    char path[4096];
    (void)outer;
    (void)context;
    *result = NULL;
    if (!dladdr((void *)CoCreateInstance, &self) || strlen(self.dli_fname) > sizeof path - 32)
        return E_FAIL;
    strcpy(path, self.dli_fname);
    char *slash = strrchr(path, '/');
    strcpy(slash ? slash + 1 : path, "RightFaxStandIn.dll");

    domain_get_fn domain_get = (domain_get_fn)dlsym(RTLD_DEFAULT, "mono_domain_get");
    assembly_open_fn assembly_open = (assembly_open_fn)dlsym(RTLD_DEFAULT, "mono_domain_assembly_open");
    assembly_get_image_fn get_image = (assembly_get_image_fn)dlsym(RTLD_DEFAULT, "mono_assembly_get_image");
    class_from_name_fn class_from_name = (class_from_name_fn)dlsym(RTLD_DEFAULT, "mono_class_from_name");
    method_from_name_fn method_from_name = (method_from_name_fn)dlsym(RTLD_DEFAULT, "mono_class_get_method_from_name");
    runtime_invoke_fn runtime_invoke = (runtime_invoke_fn)dlsym(RTLD_DEFAULT, "mono_runtime_invoke");
    object_unbox_fn object_unbox = (object_unbox_fn)dlsym(RTLD_DEFAULT, "mono_object_unbox");
    if (!domain_get || !assembly_open || !get_image || !class_from_name || !method_from_name || !runtime_invoke || !object_unbox)
        return E_FAIL;

    void *assembly = assembly_open(domain_get(), path);
    if (!assembly)
        return REGDB_E_CLASSNOTREG;
    void *klass = class_from_name(get_image(assembly), "RightFaxStandIn", "ComServer");
    void *method = klass ? method_from_name(klass, "Create", 2) : NULL;
    if (!method)
        return REGDB_E_CLASSNOTREG;
    /* ComServer.Create(clsid As IntPtr, iid As IntPtr) As IntPtr */
    void *args[2] = { &clsid, &iid };
    void *exception = NULL;
    void *boxed = runtime_invoke(method, NULL, args, &exception);
    if (exception || !boxed)
        return E_FAIL;
    *result = *(void **)object_unbox(boxed);
    return *result ? S_OK : REGDB_E_CLASSNOTREG;
}
