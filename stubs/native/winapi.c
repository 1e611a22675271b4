/* Stand-in for the Windows DLL calls the project declares (kernel32: CopyFile, MoveFile,
 * DeleteFile; shell32: SHGetFileInfo; user32: DestroyIcon). Mono reaches it through the dllmap
 * entries in the program's app.config. File operations work on the path given, "\" read as "/",
 * and return the Windows values: nonzero on success, 0 on failure. SHGetFileInfo hands back a
 * blank icon: libgdiplus takes a GpBitmap* where System.Drawing expects an HICON, and
 * DestroyIcon frees it. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <fcntl.h>
#include <sys/stat.h>

static char *unix_path(const char *path)
{
    char *copy = strdup(path ? path : "");
    for (char *p = copy; *p; p++)
        if (*p == '\\') *p = '/';
    return copy;
}

static int copy_file(const char *from, const char *to, int failIfExists)
{
    char *src = unix_path(from), *dst = unix_path(to);
    int ok = 0, in = -1, out = -1;
    struct stat st;
    if (stat(src, &st) == 0 && S_ISREG(st.st_mode) && !(failIfExists && access(dst, F_OK) == 0)) {
        in = open(src, O_RDONLY);
        out = in < 0 ? -1 : open(dst, O_WRONLY | O_CREAT | O_TRUNC, st.st_mode & 0777);
        if (out >= 0) {
            char buffer[65536];
            ssize_t n;
            ok = 1;
            while ((n = read(in, buffer, sizeof buffer)) > 0)
                if (write(out, buffer, n) != n) { ok = 0; break; }
            if (n < 0) ok = 0;
        }
    }
    if (in >= 0) close(in);
    if (out >= 0) close(out);
    free(src); free(dst);
    return ok;
}

int CopyFile(const char *from, const char *to, int failIfExists) { return copy_file(from, to, failIfExists); }
int CopyFileA(const char *from, const char *to, int failIfExists) { return copy_file(from, to, failIfExists); }

static int move_file(const char *from, const char *to)
{
    char *src = unix_path(from), *dst = unix_path(to);
    int ok = 0;
    if (access(src, F_OK) == 0 && access(dst, F_OK) != 0) {
        ok = rename(src, dst) == 0;
        if (!ok && copy_file(from, to, 1)) ok = unlink(src) == 0;
    }
    free(src); free(dst);
    return ok;
}

int MoveFile(const char *from, const char *to) { return move_file(from, to); }
int MoveFileA(const char *from, const char *to) { return move_file(from, to); }

static int delete_file(const char *path)
{
    char *p = unix_path(path);
    struct stat st;
    int ok = stat(p, &st) == 0 && !S_ISDIR(st.st_mode) && unlink(p) == 0;
    free(p);
    return ok;
}

int DeleteFile(const char *path) { return delete_file(path); }
int DeleteFileA(const char *path) { return delete_file(path); }

/* From libgdiplus: a 32-bit ARGB bitmap of the given size. */
extern int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, void *scan0, void **bitmap);

typedef struct { void *hIcon; int iIcon; int dwAttributes; } SHFILEINFO_HEAD;

static void *get_file_info(const char *path, int attributes, SHFILEINFO_HEAD *info, int size, int flags)
{
    void *bitmap = NULL;
    int pixels = (flags & 0x1) ? 16 : 32;
    if (!info) return NULL;
    info->hIcon = NULL;
    info->iIcon = 0;
    if ((flags & 0x100) && GdipCreateBitmapFromScan0(pixels, pixels, 0, 0x26200A, NULL, &bitmap) == 0)
        info->hIcon = bitmap;
    return (void *)1;
}

void *SHGetFileInfo(const char *path, int attributes, SHFILEINFO_HEAD *info, int size, int flags) { return get_file_info(path, attributes, info, size, flags); }
void *SHGetFileInfoA(const char *path, int attributes, SHFILEINFO_HEAD *info, int size, int flags) { return get_file_info(path, attributes, info, size, flags); }

/* From libgdiplus: frees an image, such as the bitmap behind an icon handle. */
extern int GdipDisposeImage(void *image);

int DestroyIcon(void *icon) { return icon && GdipDisposeImage(icon) == 0; }
