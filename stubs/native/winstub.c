/* Stand-in for the Windows DLL functions the program declares (shell32, kernel32, user32), built as
 * libwinstub.so and mapped for Mono in the program's app.config. Icons are blank placeholders: under
 * Mono, Icon.FromHandle takes a libgdiplus bitmap pointer, which these functions create. The folder
 * functions fill their buffer with a real folder of this machine. */
#include <stdint.h>
#include <string.h>

extern int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, void *scan0, void **bitmap);
extern int GdipDisposeImage(void *image);
#define PIXEL_FORMAT_32BPP_ARGB 0x26200A

static void *blank_icon(int size)
{
    void *bitmap = 0;
    if (GdipCreateBitmapFromScan0(size, size, 0, PIXEL_FORMAT_32BPP_ARGB, 0, &bitmap) != 0)
        return 0;
    return bitmap;
}

/* shell32 ExtractIconExA: one large and one small icon for any file and index. */
unsigned int ExtractIconExA(const char *file, int index, void **large, void **small, unsigned int count)
{
    (void)file; (void)index;
    if (count == 0)
        return 0;
    if (large) *large = blank_icon(32);
    if (small) *small = blank_icon(16);
    return 1;
}

/* shell32 SHGetFileInfo: the icon handle is the first field of SHFILEINFO. */
intptr_t SHGetFileInfo(const char *path, unsigned int attributes, void **info, unsigned int size, unsigned int flags)
{
    (void)path; (void)attributes; (void)size;
    if (info == 0)
        return 0;
    *info = blank_icon((flags & 1) ? 16 : 32);
    return *info != 0;
}

static int copy_folder(char *buffer, unsigned int size, const char *folder)
{
    unsigned int n = (unsigned int)strlen(folder);
    if (buffer == 0 || size <= n)
        return 0;
    memcpy(buffer, folder, n + 1);
    return (int)n;
}

/* shell32 SHGetSpecialFolderPathA: every folder asked for is the machine's shared data folder. */
int SHGetSpecialFolderPathA(int hwnd, char *path, int csidl, int create)
{
    (void)hwnd; (void)csidl; (void)create;
    return copy_folder(path, 260, "/usr/share") > 0;
}

/* kernel32 GetSystemDirectoryA: the folder of the system's libraries. */
unsigned int GetSystemDirectoryA(char *buffer, unsigned int size)
{
    return (unsigned int)copy_folder(buffer, size, "/usr/lib");
}

/* user32 DestroyIcon: an icon made here is a libgdiplus bitmap, which is freed. */
int DestroyIcon(void *icon)
{
    return icon != 0 && GdipDisposeImage(icon) == 0;
}

/* user32 SetFocus: there are no native windows to focus. */
intptr_t SetFocus(intptr_t hwnd)
{
    (void)hwnd;
    return 0;
}
