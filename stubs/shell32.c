/* Stand-in for shell32.dll's ShellExecuteA: Windows hands the file to the program associated with
 * it (a host program, not here). This one appends "operation file" as a line to the file named by
 * SHELL32_LOG (default shell32.log in the current directory) and answers success (above 32).
 * Build: gcc -shared -fPIC -o libshell32.so shell32.c ; Mono finds it as libshell32.so on
 * LD_LIBRARY_PATH. */
#include <stdio.h>
#include <stdlib.h>

void *ShellExecuteA(void *hwnd, const char *operation, const char *file, const char *parameters,
                    const char *directory, int show)
{
    const char *name = getenv("SHELL32_LOG");
    FILE *log = fopen(name ? name : "shell32.log", "a");

    if (log) {
        fprintf(log, "%s %s\n", operation ? operation : "", file ? file : "");
        fclose(log);
    }
    return (void *)42;
}
