/* Stand-in for the Windows DLLs user32 and shell32: the four functions that FormWPST declares.
   Built as libuser32.so and libshell32.so beside WebPageSearchTool.exe, where Mono looks for them.
   ShellExecuteA opens nothing: it prints what it was asked to open and reports success. */
#include <stdio.h>

int ShellExecuteA(int hwnd, const char *op, const char *file, const char *params, const char *dir, int show)
{
	printf("ShellExecute %s %s %s\n", op ? op : "", file ? file : "", params ? params : "");
	fflush(stdout);
	return 42;
}

int LoadCursorA(int instance, int name)
{
	return name;
}

int SetCursor(int cursor)
{
	return cursor;
}

int GetDesktopWindow(void)
{
	return 1;
}
