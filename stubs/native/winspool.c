/* Stand-in for the Windows spooler (winspool.drv) and the receipt printer behind it, a device that
 * can't be had here; mapped by the dllmap in src/App.config. Each document's raw bytes go, as
 * written, to "<printer name>.prn" in the working directory; a new document replaces the last one.
 * As with the real spooler, a write outside a started document fails. Mono passes the printer
 * name of the Auto declarations as UTF-8; the DOCINFO's three string pointers are not read. */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct { char file[1024]; FILE *doc; } printer;

int OpenPrinter(const char *name, printer **handle, void *defaults)
{
    (void)defaults;
    if (name == NULL || *name == '\0' || handle == NULL)
        return 0;
    printer *p = calloc(1, sizeof *p);
    snprintf(p->file, sizeof p->file, "%s.prn", name);
    *handle = p;
    return 1;
}

int StartDocPrinter(printer *p, int level, void *docinfo)
{
    (void)level; (void)docinfo;
    if (p == NULL || p->doc != NULL)
        return 0;
    p->doc = fopen(p->file, "wb");
    return p->doc != NULL;
}

int StartPagePrinter(printer *p) { return p != NULL && p->doc != NULL; }

int EndPagePrinter(printer *p) { return p != NULL && p->doc != NULL; }

int WritePrinter(printer *p, const void *bytes, int count, int *written)
{
    *written = 0;
    if (p == NULL || p->doc == NULL)
        return 0;
    *written = (int)fwrite(bytes, 1, (size_t)count, p->doc);
    return *written == count;
}

int EndDocPrinter(printer *p)
{
    if (p == NULL || p->doc == NULL)
        return 0;
    fclose(p->doc);
    p->doc = NULL;
    return 1;
}

int ClosePrinter(printer *p)
{
    if (p == NULL)
        return 0;
    if (p->doc != NULL)
        fclose(p->doc);
    free(p);
    return 1;
}
