/* Stand-in for Windows' user32.dll, built as libuser32.so: only the functions the program calls.
 * The windows are the files in the folder that USER32_WINDOWS_DIR names, in name order: a
 * window's handle is its place in that order from 1, its class is the file's name and its caption
 * the file's first line. WM_COPYDATA appends "dwData<TAB>text" to the window's file. */
#include <dirent.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

#define WM_COPYDATA 0x4A

typedef struct { intptr_t dwData; int cbData; const char *lpData; } COPYDATASTRUCT;
typedef int (*WNDENUMPROC)(intptr_t hWnd, intptr_t lParam);

static char names[256][256];

static int scan(void) {
    struct dirent **list;
    const char *dir = getenv("USER32_WINDOWS_DIR");
    int n = dir ? scandir(dir, &list, NULL, alphasort) : -1, count = 0;
    for (int i = 0; i < n; i++) {
        if (list[i]->d_name[0] != '.' && count < 256)
            snprintf(names[count++], sizeof names[0], "%s", list[i]->d_name);
        free(list[i]);
    }
    if (n >= 0) free(list);
    return count;
}

static FILE *open_window(intptr_t hWnd, const char *mode) {
    char path[4096];
    if (hWnd < 1 || hWnd > scan()) return NULL;
    snprintf(path, sizeof path, "%s/%s", getenv("USER32_WINDOWS_DIR"), names[hWnd - 1]);
    return fopen(path, mode);
}

int GetWindowText(intptr_t hWnd, char *text, int max) {
    FILE *f = open_window(hWnd, "r");
    text[0] = 0;
    if (!f) return 0;
    if (!fgets(text, max, f)) text[0] = 0;
    fclose(f);
    text[strcspn(text, "\r\n")] = 0;
    return (int)strlen(text);
}

intptr_t FindWindow(const char *cls, const char *caption) {
    char text[1024];
    int count = scan();
    for (int i = 1; i <= count; i++) {
        if (cls && strcmp(cls, names[i - 1]) == 0) return i;
        if (caption && GetWindowText(i, text, sizeof text) && strcmp(caption, text) == 0) return i;
    }
    return 0;
}

intptr_t SendMessage(intptr_t hWnd, int msg, intptr_t wParam, COPYDATASTRUCT *cds) {
    FILE *f;
    if (msg != WM_COPYDATA || !(f = open_window(hWnd, "a"))) return 0;
    fprintf(f, "%ld\t%s\n", (long)cds->dwData, cds->lpData ? cds->lpData : "");
    fclose(f);
    return 1;
}

intptr_t SetForegroundWindow(int hWnd) { return hWnd >= 1 && hWnd <= scan(); }

int IsWindowVisible(intptr_t hWnd) { return hWnd >= 1 && hWnd <= scan(); }

int EnumWindows(WNDENUMPROC proc, intptr_t lParam) {
    int count = scan();
    for (int i = 1; i <= count && proc(i, lParam); i++) {}
    return 1;
}

int GetWindowThreadProcessId(intptr_t hWnd, int *pid) {
    *pid = getpid();
    return 1;
}
