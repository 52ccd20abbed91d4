/* Stand-in for coredll.dll, Windows CE's system library, which 1HandSms calls through P/Invoke.
   MessageBeep rings the terminal bell, CreateProcess reports what it was asked to start and starts
   nothing, FindWindow finds no window. Every call is also written as a line to coredll.log beside
   this library, where a user or a test can read it. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <stdio.h>
#include <string.h>

static void report(const char *format, ...)
{
    Dl_info info;
    char log[4096];
    va_list args;
    FILE *file;

    va_start(args, format);
    vfprintf(stderr, format, args);
    va_end(args);
    fputc('\n', stderr);
    if (!dladdr((void *)report, &info) || !info.dli_fname) return;
    snprintf(log, sizeof log, "%s", info.dli_fname);
    char *slash = strrchr(log, '/');
    snprintf(slash ? slash + 1 : log, sizeof log - (slash ? slash + 1 - log : 0), "coredll.log");
    file = fopen(log, "a");
    if (!file) return;
    va_start(args, format);
    vfprintf(file, format, args);
    va_end(args);
    fputc('\n', file);
    fclose(file);
}

int MessageBeep(int type)
{
    fputc('\a', stderr);
    report("MessageBeep %d", type);
    return 1;
}

int CreateProcess(const char *image, const char *commandLine, int processAttributes,
                  int threadAttributes, int inheritHandles, int creationFlags, int environment,
                  int currentDirectory, int startupInfo, int processInformation)
{
    report("CreateProcess %s %s", image ? image : "", commandLine ? commandLine : "");
    return 0;
}

/* The names arrive as character arrays with no terminating zero, so they are not read. */
int FindWindow(const char *className, const char *windowName)
{
    report("FindWindow");
    return 0;
}

int SetForegroundWindow(int window)
{
    report("SetForegroundWindow %d", window);
    return 0;
}
