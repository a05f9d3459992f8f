/* Stand-in for Hamlog's Hamlog50.dll, built as libHamlog50.so: only the functions the program
 * calls. Hamlog.hdb is a text file here, one record a line (see THW2VBNET.c): dbf_open counts its
 * records into the header, dbf_rcount returns that count. */
#include <stdio.h>
#include <string.h>

typedef struct {
    unsigned char lupdt[4];
    int Rcount, hsize, recnm, fHdl;
    unsigned char Temp[260];
} TDBFh;

int dbf_open(char *s, TDBFh *d) {
    char line[4096];
    FILE *f = fopen(s, "r");
    d->Rcount = 0;
    if (!f) return 0;
    while (fgets(line, sizeof line, f))
        if (strchr(line, '\n')) d->Rcount++;
    fclose(f);
    return 1;
}

int dbf_rcount(TDBFh *d) { return d->Rcount; }

void dbf_close(TDBFh *d) {}
