/* Stand-in for the Windows desktop's SystemParametersInfo (user32.dll), built into libuser32.so
 * beside the program, where Mono finds it for "user32.dll". For SPI_SETDESKWALLPAPER (20) with a
 * file that exists, it records that file as the desktop's wallpaper: it writes the path to
 * ~/.wallpaper, prints it and returns 1. Anything else returns 0. */
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>

#define SPI_SETDESKWALLPAPER 20

int SystemParametersInfo(int action, int param, const char *path, int winini)
{
    char record[4096];
    FILE *file;
    (void)param;
    (void)winini;
    if (action != SPI_SETDESKWALLPAPER || !path || access(path, R_OK) != 0)
        return 0;
    snprintf(record, sizeof record, "%s/.wallpaper", getenv("HOME") ? getenv("HOME") : ".");
    if (!(file = fopen(record, "w")))
        return 0;
    fprintf(file, "%s\n", path);
    fclose(file);
    printf("Desktop wallpaper: %s\n", path);
    fflush(stdout);
    return 1;
}
