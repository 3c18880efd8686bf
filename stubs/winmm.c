/* Stand-in for Windows' winmm.dll, which is not to be had here. The build makes it into
   libwinmm.so beside the program, where Mono finds it for the form's PlaySound declaration.
   It plays nothing: it checks that the named file is a readable RIFF/WAVE file, names the sound
   on stderr and returns 1, or returns 0 when the file is missing or not a WAV. */
#include <stdio.h>
#include <string.h>

long PlaySoundA(const char *name, int module, int flags)
{
    char header[12];
    FILE *file = name ? fopen(name, "rb") : NULL;
    size_t got = file ? fread(header, 1, sizeof header, file) : 0;

    if (file)
        fclose(file);
    if (got < sizeof header || memcmp(header, "RIFF", 4) != 0 || memcmp(header + 8, "WAVE", 4) != 0)
        return 0;
    fprintf(stderr, "PlaySound: %s\n", name);
    return 1;
}
