/* Stand-in for ShellExecuteA of the Windows shell (shell32.dll), which these machines
   lack. Built as libshell32.so beside the program, where Mono finds it for the Declare in
   Module1. It prints the operation and the file it is asked to open on a line of its own
   and returns 42: above 32, the shell's success. */
#include <stdio.h>

int ShellExecuteA(int hwnd, const char *operation, const char *file,
                  const char *parameters, const char *directory, int show)
{
    printf("%s %s\n", operation, file);
    fflush(stdout);
    return 42;
}
