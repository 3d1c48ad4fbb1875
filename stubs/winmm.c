/* Stand-in for the Windows winmm.dll, which can't be had here: built by src/privaza.vbproj
   with gcc as libwinmm.so and mapped to winmm.dll for Mono by src/app.config.
   There is no audio device, so the MCI and sound calls only report success. */
#include <time.h>

/* Milliseconds of the monotonic clock, wrapping at 32 bits like the DWORD of Windows. */
unsigned int timeGetTime(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return (unsigned int)(t.tv_sec * 1000 + t.tv_nsec / 1000000);
}

/* open, play, stop and close succeed (0) and return an empty string. */
int mciSendString(const char *command, char *buffer, int bufferSize, void *hwndCallback)
{
    if (buffer && bufferSize > 0) buffer[0] = 0;
    return 0;
}

int sndPlaySoundA(const char *lpszSoundName, unsigned int uFlags)
{
    return 1;
}
