/* Stand-in for Windows' kernel32.dll GetShortPathName. Linux has no 8.3 names, so the short form
   is the path itself, as Windows gives for a path that has no short name. */
#include <string.h>

unsigned int GetShortPathName(const char *longPath, char *shortPath, unsigned int size)
{
    unsigned int length = strlen(longPath);
    if (size <= length)
        return length + 1; /* the size needed, the terminating null included */
    memcpy(shortPath, longPath, length + 1);
    return length;
}
