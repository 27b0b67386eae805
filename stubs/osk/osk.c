/*
 * Stand-in for Windows' On-Screen Keyboard (osk.exe): it says that it opened and stays until it
 * is ended (Process.CloseMainWindow ends it under Mono).
 */
#include <stdio.h>
#include <unistd.h>

int main(void)
{
    puts("osk: opened");
    fflush(stdout);
    for (;;)
        pause();
}
