/* Stand-in for Windows' user32.dll, which Mono looks for as libuser32.so.
 * It holds the one call the program makes, SystemParametersInfoA. With SPI_SETDESKWALLPAPER
 * it does what the program relies on Windows for: the picture's path is stored as the Wallpaper
 * value of HKCU\Control Panel\Desktop (what SPIF_UPDATEINIFILE keeps in the user profile).
 * No desktop is drawn. Mono keeps its registry inside the running process, so the value is
 * written through the runtime's own Microsoft.Win32.Registry.SetValue. */
#include <mono/jit/jit.h>
#include <mono/metadata/debug-helpers.h>

#define SPI_SETDESKWALLPAPER 20

int SystemParametersInfoA(int uAction, int uParam, const char *lpvParam, int fuWinIni)
{
	MonoDomain *domain = mono_domain_get();
	MonoClass *registry;
	MonoMethodDesc *desc;
	MonoMethod *setValue;
	MonoObject *exc = NULL;
	void *args[3];

	if (uAction != SPI_SETDESKWALLPAPER || lpvParam == NULL)
		return 0;
	registry = mono_class_from_name(mono_get_corlib(), "Microsoft.Win32", "Registry");
	desc = mono_method_desc_new(":SetValue(string,string,object)", 0);
	setValue = mono_method_desc_search_in_class(desc, registry);
	mono_method_desc_free(desc);
	args[0] = mono_string_new(domain, "HKEY_CURRENT_USER\\Control Panel\\Desktop");
	args[1] = mono_string_new(domain, "Wallpaper");
	args[2] = mono_string_new(domain, lpvParam);
	mono_runtime_invoke(setValue, NULL, args, &exc);
	return exc == NULL;
}
