/* Stands in for ole32.dll's CoCreateInstance, which Mono calls for `new X` of a [ComImport]
 * class. It hands the request to the managed class factory ActiveXStandIn.ComFactory (assembly
 * AxHost) through Mono's embedding API, which the running mono process exports. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdint.h>
#include <stdio.h>

typedef struct { uint32_t d1; uint16_t d2, d3; uint8_t d4[8]; } GUID;
typedef void MonoObject, MonoAssembly, MonoImage, MonoClass, MonoMethod, MonoDomain, MonoString;

#define REGDB_E_CLASSNOTREG ((int32_t)0x80040154)

static MonoMethod *factory;

static MonoMethod *find_factory(void)
{
    MonoAssembly *(*load)(const char *, int *) = dlsym(RTLD_DEFAULT, "mono_assembly_load_with_partial_name");
    MonoImage *(*get_image)(MonoAssembly *) = dlsym(RTLD_DEFAULT, "mono_assembly_get_image");
    MonoClass *(*from_name)(MonoImage *, const char *, const char *) = dlsym(RTLD_DEFAULT, "mono_class_from_name");
    MonoMethod *(*get_method)(MonoClass *, const char *, int) = dlsym(RTLD_DEFAULT, "mono_class_get_method_from_name");
    int status = 0;
    if (!load || !get_image || !from_name || !get_method) return NULL;
    MonoAssembly *assembly = load("AxHost", &status);
    MonoClass *klass = assembly ? from_name(get_image(assembly), "ActiveXStandIn", "ComFactory") : NULL;
    return klass ? get_method(klass, "CreateInstance", 3) : NULL;
}

static void guid_text(const GUID *g, char *buf)
{
    sprintf(buf, "%08x-%04x-%04x-%02x%02x-%02x%02x%02x%02x%02x%02x", g->d1, g->d2, g->d3,
            g->d4[0], g->d4[1], g->d4[2], g->d4[3], g->d4[4], g->d4[5], g->d4[6], g->d4[7]);
}

/* HRESULT CoCreateInstance(REFCLSID, LPUNKNOWN, DWORD, REFIID, LPVOID*): calls
 * int ComFactory.CreateInstance(string clsid, string iid, IntPtr ppv). */
int32_t CoCreateInstance(const GUID *rclsid, void *outer, uint32_t context, const GUID *riid, void **ppv)
{
    MonoDomain *(*domain_get)(void) = dlsym(RTLD_DEFAULT, "mono_domain_get");
    MonoString *(*string_new)(MonoDomain *, const char *) = dlsym(RTLD_DEFAULT, "mono_string_new");
    MonoObject *(*invoke)(MonoMethod *, void *, void **, MonoObject **) = dlsym(RTLD_DEFAULT, "mono_runtime_invoke");
    void *(*unbox)(MonoObject *) = dlsym(RTLD_DEFAULT, "mono_object_unbox");
    char clsid[40], iid[40];
    MonoObject *exc = NULL, *result;
    void *args[3];

    (void)outer; (void)context;
    *ppv = NULL;
    if (!factory) factory = find_factory();
    if (!factory || !domain_get || !string_new || !invoke || !unbox) {
        fprintf(stderr, "ole32 stand-in: ActiveXStandIn.ComFactory.CreateInstance not found (is AxHost.dll beside the program?)\n");
        return REGDB_E_CLASSNOTREG;
    }
    guid_text(rclsid, clsid);
    guid_text(riid, iid);
    args[0] = string_new(domain_get(), clsid);
    args[1] = string_new(domain_get(), iid);
    args[2] = &ppv;
    result = invoke(factory, NULL, args, &exc);
    if (exc || !result) return REGDB_E_CLASSNOTREG;
    return *(int32_t *)unbox(result);
}
