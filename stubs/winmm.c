/*
 * Stand-in for winmm.dll, built as libwinmm.so beside LdGamer.exe so that Mono finds it for
 * Lib "winmm.dll". It is not a media player and has no joystick driver: it draws nothing and
 * plays no sound, but keeps each MCI alias's state (length, source size, position, playing) as
 * clsMCI expects, and reads one pad's state from the text file that WINMM_JOYSTICK names.
 * Only the four functions that clsMCI and clsPAD call are here. All times are milliseconds.
 */
#include <ctype.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>

#define MCI_OK 0
#define MCI_ERR 263 /* any non-zero result is an error to clsMCI */
#define MAX_ALIAS 32
#define MAX_TOKEN 16

typedef struct {
    char name[64];
    int used;
    long length;
    long width, height;
    long position; /* at the time of base_clock while playing */
    long play_to;
    int playing;
    int paused;
    long base_clock;
} ALIAS;

static ALIAS aliases[MAX_ALIAS];

static long now_ms(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (long)ts.tv_sec * 1000 + ts.tv_nsec / 1000000;
}

static ALIAS *find_alias(const char *name)
{
    for (int i = 0; i < MAX_ALIAS; i++)
        if (aliases[i].used && strcasecmp(aliases[i].name, name) == 0)
            return &aliases[i];
    return NULL;
}

/* The position now; a play that reaches its end or its "to" stops there. */
static long current_position(ALIAS *a)
{
    if (a->playing && !a->paused) {
        long pos = a->position + (now_ms() - a->base_clock);
        if (pos >= a->play_to) {
            a->position = a->play_to;
            a->playing = 0;
            return a->position;
        }
        return pos;
    }
    return a->position;
}

static void hold_position(ALIAS *a)
{
    a->position = current_position(a);
    a->base_clock = now_ms();
}

static uint32_t le32(const unsigned char *p)
{
    return p[0] | (p[1] << 8) | (p[2] << 16) | ((uint32_t)p[3] << 24);
}

/* Reads the AVI main header (avih): length = frames x microseconds per frame, and source size. */
static int read_avi(const char *path, ALIAS *a)
{
    unsigned char buf[4096];
    FILE *f = fopen(path, "rb");
    size_t n;
    if (f == NULL)
        return 0;
    n = fread(buf, 1, sizeof(buf), f);
    fclose(f);
    if (n < 12 || memcmp(buf, "RIFF", 4) != 0 || memcmp(buf + 8, "AVI ", 4) != 0)
        return 0;
    for (size_t i = 12; i + 8 + 40 <= n; i++) {
        if (memcmp(buf + i, "avih", 4) == 0) {
            const unsigned char *h = buf + i + 8;
            uint32_t usec = le32(h), frames = le32(h + 16);
            a->length = (long)((uint64_t)frames * usec / 1000);
            a->width = le32(h + 32);
            a->height = le32(h + 36);
            return 1;
        }
    }
    return 0;
}

/* Splits a command into words; a "quoted" word keeps its spaces and may be empty. */
static int split(const char *cmd, char tok[MAX_TOKEN][512])
{
    int n = 0;
    const char *p = cmd;
    while (*p && n < MAX_TOKEN) {
        size_t len = 0;
        while (isspace((unsigned char)*p))
            p++;
        if (!*p)
            break;
        if (*p == '"') {
            p++;
            while (*p && *p != '"' && len < 511)
                tok[n][len++] = *p++;
            if (*p == '"')
                p++;
        } else {
            while (*p && !isspace((unsigned char)*p) && len < 511)
                tok[n][len++] = *p++;
        }
        tok[n++][len] = '\0';
    }
    return n;
}

/* Finds the number after the word key ("from", "to"), or -1. */
static long word_value(char tok[MAX_TOKEN][512], int n, const char *key)
{
    for (int i = 2; i + 1 < n; i++)
        if (strcasecmp(tok[i], key) == 0)
            return atol(tok[i + 1]);
    return -1;
}

/* Writes the reply NUL-terminated, as MCI does, and leaves the rest of the buffer as it was:
 * Mono hands the whole buffer back as the string, NUL and padding included. */
static void reply(char *ret, unsigned len, const char *text)
{
    if (ret == NULL || len == 0)
        return;
    snprintf(ret, len, "%s", text);
}

int mciSendStringA(const char *command, char *ret, unsigned retlen, void *callback)
{
    static char tok[MAX_TOKEN][512];
    char text[64];
    int n = split(command, tok);
    ALIAS *a;
    (void)callback;
    if (n < 2)
        return MCI_ERR;

    if (strcasecmp(tok[0], "open") == 0) {
        ALIAS tmp;
        int slot = -1;
        if (n < 4 || strcasecmp(tok[2], "alias") != 0 || tok[1][0] == '\0')
            return MCI_ERR;
        if (find_alias(tok[3]) != NULL)
            return MCI_ERR; /* the alias is already in use */
        for (char *c = tok[1]; *c; c++)
            if (*c == '\\')
                *c = '/'; /* Windows takes either separator */
        memset(&tmp, 0, sizeof(tmp));
        if (!read_avi(tok[1], &tmp))
            return MCI_ERR;
        for (int i = 0; i < MAX_ALIAS && slot < 0; i++)
            if (!aliases[i].used)
                slot = i;
        if (slot < 0)
            return MCI_ERR;
        snprintf(tmp.name, sizeof(tmp.name), "%s", tok[3]);
        tmp.used = 1;
        tmp.play_to = tmp.length;
        aliases[slot] = tmp;
        return MCI_OK;
    }

    if ((a = find_alias(tok[1])) == NULL)
        return MCI_ERR;

    if (strcasecmp(tok[0], "close") == 0) {
        a->used = 0;
    } else if (strcasecmp(tok[0], "set") == 0 || strcasecmp(tok[0], "window") == 0 ||
               strcasecmp(tok[0], "put") == 0) {
        /* time format, drawing window and destination: accepted, nothing is drawn */
    } else if (strcasecmp(tok[0], "where") == 0) {
        snprintf(text, sizeof(text), "0 0 %ld %ld", a->width, a->height);
        reply(ret, retlen, text);
    } else if (strcasecmp(tok[0], "status") == 0 && n >= 3) {
        if (strcasecmp(tok[2], "length") == 0)
            snprintf(text, sizeof(text), "%ld", a->length);
        else if (strcasecmp(tok[2], "position") == 0)
            snprintf(text, sizeof(text), "%ld", current_position(a));
        else
            return MCI_ERR;
        reply(ret, retlen, text);
    } else if (strcasecmp(tok[0], "play") == 0) {
        long from = word_value(tok, n, "from"), to = word_value(tok, n, "to");
        hold_position(a);
        if (from >= 0)
            a->position = from > a->length ? a->length : from;
        a->play_to = (to >= 0 && to < a->length) ? to : a->length;
        a->playing = 1;
        a->paused = 0;
        a->base_clock = now_ms();
    } else if (strcasecmp(tok[0], "seek") == 0) {
        long to = word_value(tok, n, "to");
        if (to < 0)
            return MCI_ERR;
        a->position = to > a->length ? a->length : to;
        a->playing = 0;
        a->paused = 0;
    } else if (strcasecmp(tok[0], "pause") == 0) {
        hold_position(a);
        a->paused = a->playing;
    } else if (strcasecmp(tok[0], "resume") == 0) {
        if (a->paused) {
            a->paused = 0;
            a->base_clock = now_ms();
        }
    } else {
        return MCI_ERR;
    }
    return MCI_OK;
}

/* ---- joystick: one pad when WINMM_JOYSTICK names a file holding "x y buttons" ---- */

#define JOYERR_NOERROR 0
#define JOYERR_PARMS 165
#define JOYERR_UNPLUGGED 167
#define PAD_BUTTONS 4

typedef struct {
    uint32_t wXpos, wYpos, wZpos, wButtons;
} JOYINFO;

typedef struct {
    uint16_t wMid, wPid;
    char szPname[32];
    uint32_t wXmin, wXmax, wYmin, wYmax, wZmin, wZmax;
    uint32_t wNumButtons, wPeriodMin, wPeriodMax;
    uint32_t wRmin, wRmax, wUmin, wUmax, wVmin, wVmax;
    uint32_t wCaps, wMaxAxes, wNumAxes, wMaxButtons;
    char szRegKey[32];
    char szOEMVxD[260];
} JOYCAPS;

int joyGetNumDevs(void)
{
    return getenv("WINMM_JOYSTICK") != NULL ? 1 : 0;
}

int joyGetPos(unsigned id, JOYINFO *info)
{
    const char *path = getenv("WINMM_JOYSTICK");
    unsigned long x, y, buttons;
    FILE *f;
    if (id != 0 || path == NULL)
        return JOYERR_PARMS;
    if ((f = fopen(path, "r")) == NULL)
        return JOYERR_UNPLUGGED;
    if (fscanf(f, "%lu %lu %lu", &x, &y, &buttons) != 3) {
        fclose(f);
        return JOYERR_UNPLUGGED;
    }
    fclose(f);
    memset(info, 0, sizeof(*info));
    info->wXpos = (uint32_t)x;
    info->wYpos = (uint32_t)y;
    info->wButtons = (uint32_t)buttons;
    return JOYERR_NOERROR;
}

int joyGetDevCaps(unsigned id, JOYCAPS *caps, unsigned size)
{
    if (id != 0 || getenv("WINMM_JOYSTICK") == NULL || size < sizeof(JOYCAPS))
        return JOYERR_PARMS;
    memset(caps, 0, sizeof(*caps));
    snprintf(caps->szPname, sizeof(caps->szPname), "winmm stand-in pad");
    caps->wXmax = caps->wYmax = 65535;
    caps->wNumButtons = caps->wMaxButtons = PAD_BUTTONS;
    caps->wNumAxes = caps->wMaxAxes = 2;
    return JOYERR_NOERROR;
}
