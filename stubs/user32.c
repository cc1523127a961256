/*
 * Stand-in for user32.dll on Linux, for src/WallpaperChange.vb: SystemParametersInfo alone.
 * SPI_SETDESKWALLPAPER hands the file on to feh, which sets it as the X root window's
 * background and keeps the choice in ~/.fehbg, as Windows keeps it in the user's profile.
 * Returns whether feh set it. Any other action is not supported and fails.
 * Build: gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c (Mono finds it on LD_LIBRARY_PATH).
 */
#include <sys/wait.h>
#include <unistd.h>

#define SPI_SETDESKWALLPAPER 20

int SystemParametersInfo(unsigned int uiAction, unsigned int uiParam, char *pvParam, unsigned int fWinIni)
{
    int status;
    pid_t pid;

    if (uiAction != SPI_SETDESKWALLPAPER || pvParam == NULL)
        return 0;
    pid = fork();
    if (pid == 0) {
        execlp("feh", "feh", "--bg-scale", pvParam, (char *)NULL);
        _exit(127);
    }
    if (pid < 0 || waitpid(pid, &status, 0) < 0)
        return 0;
    return WIFEXITED(status) && WEXITSTATUS(status) == 0;
}
