/* 代用品: Windows の winmm.dll（mciSendStringA だけ）。Mono は libwinmm.so を nareter.exe の隣から読む。
 * 音の出る装置も録音装置もないので、再生は時計だけ（長さは ffprobe で読む）、録音は録った時間の
 * 無音 WAV を保存する。パスの \ は / に変える。 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>

#define MAXDEV 16
typedef struct {
    char name[1024];
    char path[1024];
    double length;     /* 秒 */
    double started;    /* play または record の時刻。0 = 止まっている */
    double recorded;   /* 録音した秒数 */
    int recorder, channels, rate, bits;
} device;

static device devs[MAXDEV];

static double now(void) {
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec + t.tv_nsec / 1e9;
}

/* 次の語を取り出す。"..." は引用符を外して一語にする */
static const char *word(const char *s, char *out, size_t n) {
    size_t i = 0;
    while (*s && isspace((unsigned char)*s)) s++;
    if (*s == '"') {
        for (s++; *s && *s != '"'; s++) if (i + 1 < n) out[i++] = *s;
        if (*s == '"') s++;
    } else {
        for (; *s && !isspace((unsigned char)*s); s++) if (i + 1 < n) out[i++] = *s;
    }
    out[i] = 0;
    return s;
}

static void slashes(char *p) { for (; *p; p++) if (*p == '\\') *p = '/'; }

static double probe(const char *path) {
    char cmd[2200];
    double d = 0;
    snprintf(cmd, sizeof cmd, "ffprobe -v error -show_entries format=duration -of csv=p=0 \"%s\" 2>/dev/null", path);
    FILE *f = popen(cmd, "r");
    if (!f) return 0;
    if (fscanf(f, "%lf", &d) != 1) d = 0;
    pclose(f);
    return d;
}

static device *find(const char *name) {
    for (int i = 0; i < MAXDEV; i++)
        if (devs[i].name[0] && strcasecmp(devs[i].name, name) == 0) return &devs[i];
    return NULL;
}

static void put16(FILE *f, int v) { fputc(v & 255, f); fputc((v >> 8) & 255, f); }
static void put32(FILE *f, long v) { put16(f, v & 65535); put16(f, (v >> 16) & 65535); }

static int save(device *d, const char *path) {
    FILE *f = fopen(path, "wb");
    if (!f) return 1;
    int align = d->channels * d->bits / 8;
    long frames = (long)(d->recorded * d->rate), size = frames * align;
    fwrite("RIFF", 1, 4, f); put32(f, 36 + size); fwrite("WAVEfmt ", 1, 8, f);
    put32(f, 16); put16(f, 1); put16(f, d->channels); put32(f, d->rate);
    put32(f, (long)d->rate * align); put16(f, align); put16(f, d->bits);
    fwrite("data", 1, 4, f); put32(f, size);
    for (long i = 0; i < size; i++) fputc(d->bits == 8 ? 128 : 0, f);
    fclose(f);
    return 0;
}

static void answer(char *ret, unsigned int len, const char *text) {
    if (ret && len > 0) { strncpy(ret, text, len - 1); ret[len - 1] = 0; }
}

int mciSendStringA(const char *command, char *ret, unsigned int retLen, void *callback) {
    char verb[64], name[1024], arg[1024];
    const char *s = word(command, verb, sizeof verb);
    s = word(s, name, sizeof name);
    slashes(name);
    device *d = find(name);

    if (strcasecmp(verb, "open") == 0) {
        device *n = NULL;
        for (int i = 0; i < MAXDEV && !n; i++) if (!devs[i].name[0]) n = &devs[i];
        if (!n) return 1;
        memset(n, 0, sizeof *n);
        n->channels = 1; n->rate = 11025; n->bits = 8;
        strcpy(n->name, name);
        if (strcasecmp(name, "new") == 0) {
            n->recorder = 1;
        } else {
            strcpy(n->path, name);
            n->length = probe(name);
            if (n->length <= 0) { n->name[0] = 0; return 275; }  /* ファイルが開けない */
        }
        for (s = word(s, arg, sizeof arg); arg[0]; s = word(s, arg, sizeof arg))
            if (strcasecmp(arg, "alias") == 0) s = word(s, n->name, sizeof n->name);
        return 0;
    }
    if (!d) return 263;  /* 開いていない */
    if (strcasecmp(verb, "close") == 0) { d->name[0] = 0; return 0; }
    if (strcasecmp(verb, "play") == 0 || strcasecmp(verb, "record") == 0) { d->started = now(); return 0; }
    if (strcasecmp(verb, "stop") == 0) {
        if (d->recorder && d->started > 0) d->recorded += now() - d->started;
        d->started = 0;
        return 0;
    }
    if (strcasecmp(verb, "save") == 0) { word(s, arg, sizeof arg); slashes(arg); return save(d, arg); }
    if (strcasecmp(verb, "set") == 0) {
        while (*s) {
            s = word(s, arg, sizeof arg);
            char val[64];
            if (strcasecmp(arg, "channels") == 0) { s = word(s, val, sizeof val); d->channels = atoi(val); }
            else if (strcasecmp(arg, "samplespersec") == 0) { s = word(s, val, sizeof val); d->rate = atoi(val); }
            else if (strcasecmp(arg, "bitspersample") == 0) { s = word(s, val, sizeof val); d->bits = atoi(val); }
        }
        return 0;
    }
    if (strcasecmp(verb, "status") == 0) {
        char buf[64];
        word(s, arg, sizeof arg);
        if (strcasecmp(arg, "length") == 0) {
            snprintf(buf, sizeof buf, "%ld", (long)(d->length * 1000));
        } else if (strcasecmp(arg, "mode") == 0) {
            int busy = d->started > 0 && (d->recorder || now() - d->started < d->length);
            snprintf(buf, sizeof buf, "%s", busy ? (d->recorder ? "recording" : "playing") : "stopped");
        } else {
            return 274;
        }
        answer(ret, retLen, buf);
        return 0;
    }
    return 0;  /* setaudio など、音のない所では何もしない命令 */
}
