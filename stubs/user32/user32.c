/* Stand-in for the system mixer behind user32's SendMessageW, which cannot be had here.
 * WM_APPCOMMAND moves a level from 0 to 100 (volume up +2, down -2, mute toggles) and writes
 * "level" (and "muted" on a second line while muted) to /tmp/galdeno-mixer.txt, where a person
 * or a test can read it. */
#include <stdint.h>
#include <stdio.h>

#define WM_APPCOMMAND 0x319
#define APPCOMMAND_VOLUME_MUTE 8
#define APPCOMMAND_VOLUME_DOWN 9
#define APPCOMMAND_VOLUME_UP 10

static int level = -1;
static int muted = 0;

#define MIXER_FILE "/tmp/galdeno-mixer.txt"

intptr_t SendMessageW(intptr_t hWnd, int32_t msg, intptr_t wParam, intptr_t lParam)
{
    (void)hWnd; (void)wParam;
    if (msg != WM_APPCOMMAND) return 0;
    if (level < 0) {
        FILE *in = fopen(MIXER_FILE, "r");
        if (!in || fscanf(in, "%d", &level) != 1) level = 50;
        if (in) fclose(in);
    }
    switch ((int)((lParam >> 16) & 0xFFF)) {
    case APPCOMMAND_VOLUME_UP: level = level + 2 > 100 ? 100 : level + 2; break;
    case APPCOMMAND_VOLUME_DOWN: level = level - 2 < 0 ? 0 : level - 2; break;
    case APPCOMMAND_VOLUME_MUTE: muted = !muted; break;
    default: return 0;
    }
    FILE *out = fopen(MIXER_FILE, "w");
    if (out) {
        fprintf(out, "%d\n%s", level, muted ? "muted\n" : "");
        fclose(out);
    }
    return 1;
}
