/* Stand-in for Windows' Shell32.dll SHGetFileInfo: with SHGFI_ICON it gives a blank icon, 16
   pixels square with SHGFI_SMALLICON and 32 without. Under Mono an icon handle is a libgdiplus
   bitmap. */

#define SHGFI_ICON 0x100
#define SHGFI_SMALLICON 0x1
#define PixelFormat32bppARGB 0x26200A

int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, unsigned char *scan0, void **bitmap);

typedef struct {
    void *hIcon;
} SHFILEINFO_START; /* the rest of SHFILEINFO is left as it is */

void *SHGetFileInfo(const void *path, unsigned int attributes, SHFILEINFO_START *info, unsigned int size, unsigned int flags)
{
    if (flags & SHGFI_ICON) {
        int side = (flags & SHGFI_SMALLICON) ? 16 : 32;
        if (GdipCreateBitmapFromScan0(side, side, 0, PixelFormat32bppARGB, 0, &info->hIcon) != 0)
            return 0;
    }
    return (void *)1;
}
