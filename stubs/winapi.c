/* Stand-in for the Windows DLL functions that WorkDay's forms call (uxtheme.dll: SetWindowTheme,
   user32.dll: SendMessage and LoadCursor), which Mono lacks. Mapped by dllmap entries in WorkDay's
   App.config. Each answers as Windows does when there is nothing to change: 0, and no cursor handle. */
#include <stddef.h>

int SetWindowTheme(void *hWnd, const void *pszSubAppName, const void *pszSubIdList) { return 0; }

int SendMessage(void *hWnd, int msg, int wParam, const void *lParam) { return 0; }

void *LoadCursor(void *hInstance, int lpCursorName) { return NULL; }
