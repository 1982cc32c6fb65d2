/*
 * Stand-in for user32.dll's DestroyIcon, which Windows has and Mono on Linux does not.
 * Mono loads this as libuser32.so for ToolStripMenuItemEX's Declare of "user32.dll".
 * The shell32 stand-in's HICON is a libgdiplus image, so it is freed as one.
 */
int GdipDisposeImage(void *image);

int DestroyIcon(void *hIcon)
{
    return hIcon != 0 && GdipDisposeImage(hIcon) == 0;
}
