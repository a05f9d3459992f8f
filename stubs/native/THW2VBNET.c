/* Stand-in for Hamlog's THW2VBNET.dll, built as libTHW2VBNET.so: only the functions the program
 * calls. Hamlog.hdb is a text file here, one record a line, its fields tab-separated in
 * field-number order (1 Call ... 14 Rmks2). HamlogOpen names the file, THWVB_SetBuffer fills a
 * field of record buffer 0 or 1, and THW_append adds that buffer as a new line. */
#include <stdio.h>
#include <string.h>

#define FIELDS 14

static char buffers[2][FIELDS + 1][1024];
static char hdb[4096];

int InitHamlogDLL(void) {
    memset(buffers, 0, sizeof buffers);
    return 1;
}

void DoneHamlogDLL(void) {}

int HamlogOpen(int handle, const char *f, int v) {
    FILE *file = fopen(f, "a");
    if (!file) return 0;
    fclose(file);
    snprintf(hdb, sizeof hdb, "%s", f);
    return 1;
}

void HamlogClose(int handle, int i) { hdb[0] = 0; }

int THWVB_SetBuffer(int handle, const char *s, short i) {
    if (handle < 0 || handle > 1 || i < 1 || i > FIELDS) return 0;
    snprintf(buffers[handle][i], sizeof buffers[0][0], "%s", s ? s : "");
    return 1;
}

int THW_append(int handle, int n, int *i) {
    char line[1024];
    FILE *f;
    if (n < 0 || n > 1 || !hdb[0] || !(f = fopen(hdb, "a+"))) return 0;
    for (int k = 1; k <= FIELDS; k++)
        fprintf(f, "%s%c", buffers[n][k], k < FIELDS ? '\t' : '\n');
    rewind(f);
    for (*i = 0; fgets(line, sizeof line, f);)
        if (strchr(line, '\n')) (*i)++;
    fclose(f);
    memset(buffers[n], 0, sizeof buffers[n]);
    return 1;
}

int THW_flush(int handle) { return 1; }
