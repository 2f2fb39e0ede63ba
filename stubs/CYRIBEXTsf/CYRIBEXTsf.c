/*
 * Stand-in for the Windows IME reconversion library CYRIBEXTsf.dll and the two kernel32 calls
 * 018_IxtaTor makes (GlobalLock / GlobalUnlock), so that the program runs to its end on this machine.
 * Built as libCYRIBEXTsf.so and libkernel32.so. There is no IME here: GetReConvertList offers no candidates and hands the text back unchanged.
 */
#include <stdint.h>

typedef uint16_t wchar16;

void GetReConvertList(const wchar16 *text, int *count, int *source_length, wchar16 *result)
{
    int n = 0;
    while (text[n] != 0 && n < 2499) { result[n] = text[n]; n++; }
    result[n] = 0;
    *count = 0;
    *source_length = n;
}

void *GlobalLock(void *mem) { return mem; }

int GlobalUnlock(void *mem) { (void)mem; return 1; }
