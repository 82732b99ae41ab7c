/* Stand-in for Windows' shell32.dll under Mono: the three calls the forms declare.
   SHGetFileInfo gives a blank placeholder icon, SHFileOperationA sends paths to the
   freedesktop Trash, ShellExecuteEx "Properties" prints the file's facts. Built into
   libshell32.so beside the exe, where Mono's P/Invoke finds it. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>
#include <time.h>
#include <sys/stat.h>

/* SHFILEINFO and SHFILEOPSTRUCT as the 64-bit shell lays them out; SHELLEXECUTEINFO as the
   VB class gives it to Mono's marshaller. */
typedef struct {
    void *hIcon;
    int iIcon;
    int dwAttributes;
    char szDisplayName[260];
    char szTypeName[80];
} SHFILEINFO;

typedef struct {
    void *hwnd;
    int wFunc;
    const char *pFrom;
    const char *pTo;
    short fFlags;
    int fAnyOperationsAborted;
    void *hNameMappings;
    const char *lpszProgressTitle;
} SHFILEOPSTRUCT;

typedef struct {
    int cbSize;
    int fMask;
    int hwnd;
    const uint16_t *lpVerb;
    const uint16_t *lpFile;
    const uint16_t *lpParameters;
    const uint16_t *lpDirectory;
    int nShow;
    int hInstApp;
    int lpIDList;
    const char *lpClass;
    int hkeyClass;
    int dwHotKey;
    int hIcon;
    int hProcess;
} SHELLEXECUTEINFO;

#define FO_DELETE 3
#define FOF_ALLOWUNDO 0x40
#define PixelFormat32bppARGB 0x26200A

/* libgdiplus, already loaded by System.Drawing; under Mono an HICON is a GDI+ image. */
extern int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, void *scan0, void **bitmap);

void *SHGetFileInfo(const char *pszPath, int dwFileAttributes, SHFILEINFO *psfi, int cbFileInfo, int uFlags)
{
    static uint32_t pixels[32 * 32];
    struct stat st;
    uint32_t colour = (stat(pszPath, &st) == 0 && S_ISDIR(st.st_mode)) ? 0xFFE8C060 : 0xFFF0F0F0;
    void *bitmap = NULL;
    int i;
    for (i = 0; i < 32 * 32; i++)
        pixels[i] = colour;
    GdipCreateBitmapFromScan0(32, 32, 32 * 4, PixelFormat32bppARGB, pixels, &bitmap);
    psfi->hIcon = bitmap;
    return bitmap;
}

static void make_dirs(char *path)
{
    char *p;
    for (p = path + 1; *p; p++)
        if (*p == '/') {
            *p = 0;
            mkdir(path, 0700);
            *p = '/';
        }
    mkdir(path, 0700);
}

static void unix_path(char *path)
{
    for (; *path; path++)
        if (*path == '\\')
            *path = '/';
}

/* Moves one path into $HOME/.local/share/Trash/files with its .trashinfo beside. */
static int trash(const char *from)
{
    char path[4096], base[4096], files[4096], info[4096], target[8192], infofile[8192], when[32];
    const char *home = getenv("HOME"), *slash;
    struct stat st;
    time_t now = time(NULL);
    FILE *f;
    int n;

    snprintf(path, sizeof path, "%s", from);
    unix_path(path);
    while (strlen(path) > 1 && path[strlen(path) - 1] == '/')
        path[strlen(path) - 1] = 0;
    if (home == NULL || stat(path, &st) != 0)
        return -1;
    slash = strrchr(path, '/');
    snprintf(base, sizeof base, "%s", slash ? slash + 1 : path);
    snprintf(files, sizeof files, "%s/.local/share/Trash/files", home);
    snprintf(info, sizeof info, "%s/.local/share/Trash/info", home);
    make_dirs(files);
    make_dirs(info);
    for (n = 0;; n++) {
        if (n == 0)
            snprintf(target, sizeof target, "%s/%s", files, base);
        else
            snprintf(target, sizeof target, "%s/%s.%d", files, base, n);
        if (lstat(target, &st) != 0)
            break;
    }
    if (rename(path, target) != 0)
        return -1;
    snprintf(infofile, sizeof infofile, "%s/%s.trashinfo", info, strrchr(target, '/') + 1);
    strftime(when, sizeof when, "%Y-%m-%dT%H:%M:%S", localtime(&now));
    f = fopen(infofile, "w");
    if (f != NULL) {
        fprintf(f, "[Trash Info]\nPath=%s\nDeletionDate=%s\n", path, when);
        fclose(f);
    }
    return 0;
}

int SHFileOperationA(SHFILEOPSTRUCT *op)
{
    const char *p = op->pFrom;
    int failed = 0;
    if (op->wFunc != FO_DELETE || !(op->fFlags & FOF_ALLOWUNDO) || p == NULL) {
        op->fAnyOperationsAborted = 1;
        return 1;
    }
    /* pFrom is a list of paths, each ended by a null, the list by one more. */
    for (; *p; p += strlen(p) + 1)
        if (trash(p) != 0)
            failed = 1;
    op->fAnyOperationsAborted = failed;
    return failed;
}

static void utf8(const uint16_t *text, char *out, size_t size)
{
    size_t n = 0;
    for (; text && *text && n + 4 < size; text++) {
        uint16_t c = *text;
        if (c < 0x80) {
            out[n++] = (char)c;
        } else if (c < 0x800) {
            out[n++] = (char)(0xC0 | (c >> 6));
            out[n++] = (char)(0x80 | (c & 0x3F));
        } else {
            out[n++] = (char)(0xE0 | (c >> 12));
            out[n++] = (char)(0x80 | ((c >> 6) & 0x3F));
            out[n++] = (char)(0x80 | (c & 0x3F));
        }
    }
    out[n] = 0;
}

/* The shell's property sheet is not rebuilt: one line with the file's facts. */
int ShellExecuteEx(SHELLEXECUTEINFO *sei)
{
    char verb[64], file[4096], when[32];
    struct stat st;
    utf8(sei->lpVerb, verb, sizeof verb);
    utf8(sei->lpFile, file, sizeof file);
    unix_path(file);
    if (strcmp(verb, "Properties") != 0 || stat(file, &st) != 0)
        return 0;
    strftime(when, sizeof when, "%Y-%m-%d %H:%M:%S", localtime(&st.st_mtime));
    printf("Properties: %s, %lld bytes, changed %s\n", file, (long long)st.st_size, when);
    fflush(stdout);
    return 1;
}
