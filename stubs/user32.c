/* Stand-in for user32.dll's MessageBoxA, the one Windows call of user32 the program makes: it
 * writes the caption and the text to standard error and answers OK (1). */
#include <stdio.h>

int MessageBoxA(int hwnd, const char *text, const char *caption, int type)
{
    fprintf(stderr, "%s\n%s\n", caption, text);
    return 1;
}
