/* Stand-in for Windows' user32.dll, built as libuser32.so beside RsKey where the OS is not Windows.
 * RsKey calls SendMessage only to put the Scan progress bar in its error state (PBM_SETSTATE), and
 * no Windows progress bar exists here to take that message, so it does nothing and returns 0. */
#include <stdint.h>

intptr_t SendMessage(void *hWnd, unsigned int msg, unsigned int wParam, intptr_t lParam)
{
    return 0;
}
