/* Stand-in for the Beep function of Windows' kernel32, which Form1 declares: there is no PC
   speaker here. Built as stubs/libkernel32.so, found through LD_LIBRARY_PATH (README.md). Like the real
   call it blocks for the tone's length; each tone is reported as one line "frequency length-ms"
   on standard error, or appended to the file that BEEP_LOG names. */
#include <stdio.h>
#include <stdlib.h>
#include <time.h>

int Beep(int freq, int duration)
{
    const char *path = getenv("BEEP_LOG");
    FILE *log = path ? fopen(path, "a") : stderr;
    struct timespec wait = { duration / 1000, (duration % 1000) * 1000000L };

    if (log) {
        fprintf(log, "%d %d\n", freq, duration);
        if (log != stderr)
            fclose(log);
    }
    nanosleep(&wait, NULL);
    return 1;
}
