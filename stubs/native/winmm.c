/* Stand-in for winmm.dll's mciSendStringA, the audio device MCIAudioPlayer drives.
 * It keeps each alias's state through open, play, pause, resume, stop, close and setaudio,
 * answers "status <alias> mode" from that state, and writes each command it takes to stderr,
 * so a run can be followed. It plays no sound, and it cannot post MCI's end-of-play notice
 * (MM_MCINOTIFY) to a Mono window: a verse never ends by itself. Mono loads it as libwinmm.so. */
#include <ctype.h>
#include <stdio.h>
#include <string.h>
#include <unistd.h>

#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_MISSING_PARAMETER 273
#define SLOTS 16

static struct { char alias[64]; char mode[16]; int volume; } dev[SLOTS];

/* Reads the next word, or a quoted string, from *s into out. */
static int word(const char **s, char *out, size_t size)
{
    const char *p = *s;
    size_t n = 0;
    while (isspace((unsigned char)*p)) p++;
    if (!*p) return 0;
    if (*p == '"') {
        for (p++; *p && *p != '"'; p++) if (n + 1 < size) out[n++] = *p;
        if (*p == '"') p++;
    } else {
        for (; *p && !isspace((unsigned char)*p); p++) if (n + 1 < size) out[n++] = *p;
    }
    out[n] = 0;
    *s = p;
    return 1;
}

static int find(const char *alias)
{
    for (int i = 0; i < SLOTS; i++)
        if (dev[i].alias[0] && strcasecmp(dev[i].alias, alias) == 0) return i;
    return -1;
}

static int run(const char *command, char *ret, int retlen)
{
    char verb[32], name[1024], arg[64];
    const char *p = command;
    if (!word(&p, verb, sizeof verb) || !word(&p, name, sizeof name)) return MCIERR_MISSING_PARAMETER;

    if (strcasecmp(verb, "open") == 0) {
        /* the path is the device element; "alias <name>" names it */
        for (char *c = name; *c; c++) if (*c == '\\') *c = '/';
        if (access(name, R_OK) != 0) return MCIERR_FILE_NOT_FOUND;
        while (word(&p, arg, sizeof arg)) {
            if (strcasecmp(arg, "alias") == 0 && word(&p, arg, sizeof arg)) {
                if (find(arg) >= 0) return MCIERR_INVALID_DEVICE_NAME;
                for (int i = 0; i < SLOTS; i++)
                    if (!dev[i].alias[0]) {
                        snprintf(dev[i].alias, sizeof dev[i].alias, "%s", arg);
                        strcpy(dev[i].mode, "stopped");
                        dev[i].volume = 1000;
                        return 0;
                    }
            }
        }
        return MCIERR_MISSING_PARAMETER;
    }
    if (strcasecmp(verb, "close") == 0 && strcasecmp(name, "all") == 0) {
        memset(dev, 0, sizeof dev);
        return 0;
    }

    int i = find(name);
    if (i < 0) return MCIERR_INVALID_DEVICE_NAME;
    if (strcasecmp(verb, "close") == 0) {
        memset(&dev[i], 0, sizeof dev[i]);
    } else if (strcasecmp(verb, "play") == 0 || strcasecmp(verb, "resume") == 0) {
        strcpy(dev[i].mode, "playing");
    } else if (strcasecmp(verb, "pause") == 0) {
        strcpy(dev[i].mode, "paused");
    } else if (strcasecmp(verb, "stop") == 0) {
        strcpy(dev[i].mode, "stopped");
    } else if (strcasecmp(verb, "setaudio") == 0) {
        /* setaudio <alias> volume to <n> */
        if (!word(&p, arg, sizeof arg) || strcasecmp(arg, "volume") != 0 ||
            !word(&p, arg, sizeof arg) || !word(&p, arg, sizeof arg)) return MCIERR_MISSING_PARAMETER;
        sscanf(arg, "%d", &dev[i].volume);
    } else if (strcasecmp(verb, "status") == 0) {
        if (!word(&p, arg, sizeof arg) || strcasecmp(arg, "mode") != 0) return MCIERR_UNRECOGNIZED_COMMAND;
        if (ret && retlen > 0) snprintf(ret, retlen, "%s", dev[i].mode);
    } else {
        return MCIERR_UNRECOGNIZED_COMMAND;
    }
    return 0;
}

int mciSendStringA(const char *command, char *ret, int retlen, int callback)
{
    int result = run(command, ret, retlen);
    fprintf(stderr, "mci: %s -> %d\n", command, result);
    return result;
}
