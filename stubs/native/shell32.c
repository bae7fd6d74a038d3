/* Stand-in for the one Windows shell32 function the program declares (Settings.vb):
   SHGetFolderPath, answering the folder for shared application data with this machine's
   data folder for the user ($XDG_DATA_HOME, else $HOME/.local/share). Returns 0 on success. */
#include <stdio.h>
#include <stdlib.h>

int SHGetFolderPath(void *hwndOwner, int nFolder, void *hToken, int dwFlags, char *pszPath)
{
    (void)hwndOwner; (void)nFolder; (void)hToken; (void)dwFlags;
    const char *xdg = getenv("XDG_DATA_HOME");
    const char *home = getenv("HOME");
    if (xdg && *xdg) snprintf(pszPath, 260, "%s", xdg);
    else if (home && *home) snprintf(pszPath, 260, "%s/.local/share", home);
    else return 1;
    return 0;
}
