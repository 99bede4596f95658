/* Stand-in for user32.dll's low-level keyboard hook (SetWindowsHookEx, CallNextHookEx,
   UnhookWindowsHookEx), built as libuser32.so beside MP.exe, where Mono looks for "user32.dll".
   It hands the hook procedure to User32Hook in Stubs.dll through Mono's embedding API (exported
   by the mono executable itself); User32Hook listens for F3 to F12 on the X display. */
typedef void *P;
P mono_assembly_load_with_partial_name(const char *name, P status);
P mono_assembly_get_image(P assembly);
P mono_method_desc_new(const char *name, int include_namespace);
P mono_method_desc_search_in_image(P desc, P image);
P mono_runtime_invoke(P method, P obj, void **params, P *exc);

static long installed;

static void invoke(const char *name, void **args) {
    P image = mono_assembly_get_image(mono_assembly_load_with_partial_name("Stubs", 0));
    mono_runtime_invoke(mono_method_desc_search_in_image(mono_method_desc_new(name, 1), image), 0, args, 0);
}

/* Each call installs one more hook under a handle of its own, as user32 does. */
P SetWindowsHookEx(int idHook, P proc, P hMod, unsigned threadId) {
    P hook = (P)++installed;
    void *args[] = { &hook, &proc };
    invoke("User32Hook:Install(intptr,intptr)", args);
    return hook;
}
P SetWindowsHookExW(int idHook, P proc, P hMod, unsigned threadId) { return SetWindowsHookEx(idHook, proc, hMod, threadId); }
P SetWindowsHookExA(int idHook, P proc, P hMod, unsigned threadId) { return SetWindowsHookEx(idHook, proc, hMod, threadId); }
P CallNextHookEx(P hook, int nCode, P wParam, P lParam) { return 0; }
P UnhookWindowsHookEx(P hook) {
    void *args[] = { &hook };
    invoke("User32Hook:Uninstall(intptr)", args);
    return (P)1;
}
