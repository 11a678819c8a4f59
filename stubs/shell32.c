/*
 * Stand-in for Windows' shell32.dll, built as libshell32.so where Mono looks for it. Form1
 * calls ShellExecuteA to open the maker's web address when the logo is clicked. This prints the
 * operation and the file it was asked to open, hands the file to xdg-open where that exists,
 * and returns 42 (above 32: success in ShellExecute's terms).
 */
#include <spawn.h>
#include <stdio.h>

extern char **environ;

long ShellExecuteA(long hwnd, const char *operation, const char *file, const char *parameters,
                   const char *directory, int show_command)
{
    pid_t pid;
    char *argv[] = { "xdg-open", (char *)file, NULL };
    printf("ShellExecute: %s %s\n", operation, file);
    fflush(stdout);
    posix_spawnp(&pid, "xdg-open", NULL, NULL, argv, environ);
    return 42;
}
