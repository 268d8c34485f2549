/* Stand-in for the USER32 function that HelpViewer.Print calls, which Linux lacks. Mono maps
   USER32 here through ZalveRix.dll.config. Printing a RichTextBox through EM_FORMATRANGE is the
   renderer's work and is not rebuilt: this answers as if the whole range it was given fitted on
   the page, and draws nothing. Every other message answers 0. */
#include <stdint.h>

#define EM_FORMATRANGE (0x400 + 57)

typedef struct { int32_t cpMin, cpMax; } CHARRANGE;
typedef struct { int32_t left, top, right, bottom; } RECT;
typedef struct { void *hdc, *hdcTarget; RECT rc, rcPage; CHARRANGE chrg; } FORMATRANGE;

intptr_t SendMessageA(void *hWnd, int32_t msg, intptr_t wParam, intptr_t lParam)
{
    if (msg == EM_FORMATRANGE && lParam != 0)
        return ((FORMATRANGE *)lParam)->chrg.cpMax;
    return 0;
}
