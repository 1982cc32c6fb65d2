/*
 * Stand-in for shell32.dll's SHGetFileInfo, which Windows has and Mono on Linux does not.
 * Mono loads this as libshell32.so for ToolStripMenuItemEX's Declare of "shell32.dll".
 * An existing path gets a blank 16x16 icon made with libgdiplus, whose HICON is what Mono's
 * Icon.FromHandle reads; a missing path gets none and 0, as the shell answers.
 */
#include <stddef.h>
#include <sys/stat.h>

typedef struct {
    void *hIcon;
    void *iIcon;
    int dwAttributes;
    char szDisplayName[260];
    char szTypeName[80];
} SHFILEINFO;

int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, void *scan0, void **bitmap);
int GdipCreateHICONFromBitmap(void *bitmap, void **hicon);
int GdipDisposeImage(void *image);

#define PixelFormat32bppARGB 0x26200A

void *SHGetFileInfo(const char *pszPath, int dwFileAttributes, SHFILEINFO *psfi, int cbFileInfo, int uFlags)
{
    struct stat st;
    void *bitmap = NULL;

    if (pszPath == NULL || stat(pszPath, &st) != 0)
        return NULL;
    if (GdipCreateBitmapFromScan0(16, 16, 0, PixelFormat32bppARGB, NULL, &bitmap) != 0)
        return NULL;
    GdipCreateHICONFromBitmap(bitmap, &psfi->hIcon);
    GdipDisposeImage(bitmap);
    return psfi->hIcon;
}
