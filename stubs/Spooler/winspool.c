/* Stand-in for the Windows print spooler (winspool.Drv) under Mono: the SyviRen.dll.config dllmap
   maps winspool.Drv to this library. A RAW job's bytes are appended to spool/<printer>.prn beside
   this library; a printer name with a path separator is refused. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <libgen.h>
#include <limits.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>

typedef struct { FILE *file; int in_doc; int in_page; } printer;

static void spool_dir(char *out, size_t size)
{
    Dl_info info;
    char self[PATH_MAX] = ".";
    if (dladdr((void *)spool_dir, &info) && info.dli_fname) snprintf(self, sizeof self, "%s", info.dli_fname);
    snprintf(out, size, "%s/spool", dirname(self));
}

int OpenPrinterA(const char *name, void **handle, void *defaults)
{
    char dir[PATH_MAX], path[PATH_MAX + 256];
    (void)defaults;
    *handle = NULL;
    if (!name || !*name || strchr(name, '/')) { errno = ENOENT; return 0; }
    spool_dir(dir, sizeof dir);
    mkdir(dir, 0777);
    snprintf(path, sizeof path, "%s/%s.prn", dir, name);
    printer *p = calloc(1, sizeof *p);
    if (!p) return 0;
    p->file = fopen(path, "ab");
    if (!p->file) { free(p); return 0; }
    *handle = p;
    return 1;
}

int StartDocPrinterA(printer *p, int level, void *docinfo)
{
    (void)docinfo;
    if (!p || level != 1 || p->in_doc) return 0;
    p->in_doc = 1;
    return 1;
}

int StartPagePrinter(printer *p)
{
    if (!p || !p->in_doc || p->in_page) return 0;
    p->in_page = 1;
    return 1;
}

int WritePrinter(printer *p, const void *bytes, int count, int *written)
{
    *written = 0;
    if (!p || !p->in_page || count < 0) return 0;
    *written = (int)fwrite(bytes, 1, (size_t)count, p->file);
    return *written == count;
}

int EndPagePrinter(printer *p)
{
    if (!p || !p->in_page) return 0;
    p->in_page = 0;
    return fflush(p->file) == 0;
}

int EndDocPrinter(printer *p)
{
    if (!p || !p->in_doc) return 0;
    p->in_doc = 0;
    return 1;
}

int ClosePrinter(printer *p)
{
    if (!p) return 0;
    fclose(p->file);
    free(p);
    return 1;
}
