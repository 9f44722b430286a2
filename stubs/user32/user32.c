/* Stand-in for user32.dll and for Hamlog (not the real programs), built as libuser32.so:
   FindWindow and SendMessageA as Form1 calls them, answering WM_COPYDATA the way Hamlog does.
   Hamlog's log is the text file named by HAMLOG_LOG: one QSO a line, the 14 fields tab-separated
   (call, date yy/mm/dd, time hh:mm + U/J, his RST, my RST, freq MHz, mode, code, GL, QSL, name,
   QTH, remarks1, remarks2); the record number is the line number; the newest and the "set"
   record are both the last line. FindWindow("TThwin") is non-zero while that file exists.
   A reply is handed to Mono's System.Windows.Forms.XplatUI.SendMessage before SendMessageA
   returns, as Windows delivers a sent message.
   Build: gcc -shared -fPIC -o libuser32.so user32.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

typedef struct { intptr_t dwData; int cbData; char *lpData; } COPYDATASTRUCT;

intptr_t FindWindow(const char *cls, const char *name)
{
    const char *log = getenv("HAMLOG_LOG");
    return cls && strcmp(cls, "TThwin") == 0 && log && access(log, F_OK) == 0 ? 0x7448 : 0;
}

/* Reads the whole log; returns its text and the start and end of the last non-empty line. */
static char *read_log(const char *path, char **last, char **end)
{
    FILE *f = fopen(path, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long n = ftell(f);
    rewind(f);
    char *text = calloc(n + 1, 1);
    n = fread(text, 1, n, f);
    fclose(f);
    while (n > 0 && (text[n - 1] == '\n' || text[n - 1] == '\r')) n--;
    text[n] = 0;
    *end = text + n;
    *last = strrchr(text, '\n') ? strrchr(text, '\n') + 1 : text;
    return text;
}

static int count_lines(const char *text, const char *end)
{
    int n = end > text;
    for (const char *p = text; p < end; p++) n += *p == '\n';
    return n;
}

/* Calls XplatUI.SendMessage(to, WM_COPYDATA, from, cds) inside the running Mono. */
static void deliver(intptr_t to, intptr_t from, COPYDATASTRUCT *cds)
{
    static void *method;
    void *(*invoke)(void *, void *, void **, void **) = dlsym(RTLD_DEFAULT, "mono_runtime_invoke");
    if (!method) {
        void *(*image_loaded)(const char *) = dlsym(RTLD_DEFAULT, "mono_image_loaded");
        void *(*class_from_name)(void *, const char *, const char *) = dlsym(RTLD_DEFAULT, "mono_class_from_name");
        void *(*method_from_name)(void *, const char *, int) = dlsym(RTLD_DEFAULT, "mono_class_get_method_from_name");
        void *klass = class_from_name(image_loaded("System.Windows.Forms"), "System.Windows.Forms", "XplatUI");
        method = method_from_name(klass, "SendMessage", 4);
    }
    int msg = 0x4A;
    intptr_t lparam = (intptr_t)cds;
    void *args[4] = { &to, &msg, &from, &lparam };
    void *exc = NULL;
    invoke(method, NULL, args, &exc);
}

intptr_t SendMessageA(intptr_t hwnd, int msg, intptr_t wparam, COPYDATASTRUCT *cds)
{
    const char *path = getenv("HAMLOG_LOG");
    char *last, *end, *text;
    if (msg != 0x4A || !path || !(text = read_log(path, &last, &end))) return 0;
    if (cds->dwData == 119 || cds->dwData == 115) {  /* newest / set record */
        char *reply = malloc(64 + 3 * (end - last) + 40), *r = reply, *field = last;
        r += sprintf(r, "%d\r\n", count_lines(text, end));
        for (int i = 0; i < 14; i++) {
            size_t len = field ? strcspn(field, "\t") : 0;
            memcpy(r, field ? field : "", len);
            r += len;
            r += sprintf(r, "\r\n");
            field = field && field[len] == '\t' ? field + len + 1 : NULL;
        }
        COPYDATASTRUCT answer = { cds->dwData, (int)(r - reply) + 1, reply };
        deliver(wparam, hwnd, &answer);
        free(reply);
    } else if (cds->dwData == 10 && cds->lpData) {   /* write the QSL field of the set record */
        char *field = last;
        for (int i = 0; i < 9 && field; i++) field = strchr(field, '\t') ? strchr(field, '\t') + 1 : NULL;
        size_t len = field ? strcspn(field, "\t") : 0;
        if (field && (len != strlen(cds->lpData) || strncmp(field, cds->lpData, len) != 0)) {
            FILE *f = fopen(path, "wb");
            fwrite(text, 1, field - text, f);
            fputs(cds->lpData, f);
            fputs(field + len, f);
            fputs("\n", f);
            fclose(f);
        }
    }
    free(text);
    return 1;
}
