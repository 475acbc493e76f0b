/*
 * Stand-in for the logger's native library MatLabXRK-2017-64-ReleaseU.dll, which exists for Windows
 * only. Built as libMatLabXRK-2017-64-ReleaseU.so beside AIMXRKVB.exe, where Mono finds it for the
 * DllImport of AIM.vb. It exports the calls AIM.vb declares and get_date_and_time, and answers them
 * from a run file in a plain text format of its own, one item a line:
 *
 *   vehicle NAME, racer NAME, track NAME, championship NAME, venue NAME   (NAME runs to the line's end)
 *   date YYYY-MM-DD HH:MM:SS
 *   lap START DURATION          seconds; laps are numbered from 0 in the order they stand
 *   channel FAMILY UNIT NAME    FAMILY is basic, gps or gpsraw; channels are numbered from 0 in each
 *   TIME VALUE                  one sample of the channel above it
 *
 * Blank lines and lines that start with # are skipped. A path may use '\' as well as '/'.
 */
#define _DEFAULT_SOURCE
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

enum { BASIC, GPS, GPS_RAW, FAMILIES };
static const char *families[FAMILIES] = { "basic", "gps", "gpsraw" };
static const char *keys[] = { "vehicle", "racer", "track", "championship", "venue" };
#define KEYS (sizeof keys / sizeof *keys)

typedef struct { char *name, *unit; int n; double *time, *value; } channel;
typedef struct {
    char path[4096];
    char *names[KEYS];
    struct tm date;
    int laps;
    double *start, *duration;
    int count[FAMILIES];
    channel *channels[FAMILIES];
} run;

/* runs[i - 1] is the file that open_file answered with index i, NULL once it is closed. */
static run **runs;
static int opened;

static run *find(int idx) { return idx >= 1 && idx <= opened ? runs[idx - 1] : NULL; }

static channel *find_channel(int idx, int family, int64_t c)
{
    run *r = find(idx);
    return r && c >= 0 && c < r->count[family] ? &r->channels[family][c] : NULL;
}

static void normalize(char *to, const char *path)
{
    snprintf(to, 4096, "%s", path);
    for (char *p = to; *p; p++)
        if (*p == '\\') *p = '/';
}

static void parse(run *r, FILE *f)
{
    char line[4096], word[32], family[32], unit[64];
    channel *c = NULL;
    double a, b;
    int at, rest, i;
    while (fgets(line, sizeof line, f)) {
        line[strcspn(line, "\r\n")] = 0;
        if (sscanf(line, "%31s %n", word, &at) < 1 || word[0] == '#') continue;
        for (i = 0; i < (int)KEYS && strcmp(word, keys[i]); i++) ;
        if (i < (int)KEYS) {
            free(r->names[i]);
            r->names[i] = strdup(line + at);
        } else if (!strcmp(word, "date")) {
            struct tm *d = &r->date;
            if (sscanf(line + at, "%d-%d-%d %d:%d:%d", &d->tm_year, &d->tm_mon, &d->tm_mday,
                       &d->tm_hour, &d->tm_min, &d->tm_sec) == 6) {
                d->tm_year -= 1900;
                d->tm_mon -= 1;
                timegm(d); /* fills tm_wday and tm_yday */
            }
        } else if (!strcmp(word, "lap") && sscanf(line + at, "%lf %lf", &a, &b) == 2) {
            r->start = realloc(r->start, (r->laps + 1) * sizeof(double));
            r->duration = realloc(r->duration, (r->laps + 1) * sizeof(double));
            r->start[r->laps] = a;
            r->duration[r->laps++] = b;
        } else if (!strcmp(word, "channel") && sscanf(line + at, "%31s %63s %n", family, unit, &rest) == 2) {
            for (i = 0; i < FAMILIES && strcmp(family, families[i]); i++) ;
            if (i == FAMILIES) { c = NULL; continue; }
            r->channels[i] = realloc(r->channels[i], (r->count[i] + 1) * sizeof(channel));
            c = &r->channels[i][r->count[i]++];
            memset(c, 0, sizeof *c);
            c->unit = strdup(unit);
            c->name = strdup(line + at + rest);
        } else if (c && sscanf(line, "%lf %lf", &a, &b) == 2) {
            c->time = realloc(c->time, (c->n + 1) * sizeof(double));
            c->value = realloc(c->value, (c->n + 1) * sizeof(double));
            c->time[c->n] = a;
            c->value[c->n++] = b;
        }
    }
}

/* The samples of a channel in the whole run, or with start <= time < start + duration of a lap:
 * copied into time and value up to cnt of them when those are given, counted when they are not. */
static int64_t samples(int idx, int family, int64_t c, int whole, int lap, double *time, double *value, int cnt)
{
    run *r = find(idx);
    channel *ch = find_channel(idx, family, c);
    if (!ch || (!whole && (lap < 0 || lap >= r->laps))) return 0;
    int64_t n = 0;
    for (int i = 0; i < ch->n; i++) {
        if (!whole && (ch->time[i] < r->start[lap] || ch->time[i] >= r->start[lap] + r->duration[lap]))
            continue;
        if (time && value) {
            if (n >= cnt) break;
            time[n] = ch->time[i];
            value[n] = ch->value[i];
        }
        n++;
    }
    return n;
}

const char *get_library_date(void) { return __DATE__; }
const char *get_library_time(void) { return __TIME__; }

int64_t open_file(const char *full_path_name)
{
    run *r = calloc(1, sizeof *r);
    normalize(r->path, full_path_name);
    FILE *f = fopen(r->path, "r");
    if (!f) { free(r); return 0; }
    parse(r, f);
    fclose(f);
    runs = realloc(runs, (opened + 1) * sizeof *runs);
    runs[opened++] = r;
    return opened;
}

int64_t close_file_i(int idx)
{
    run *r = find(idx);
    if (!r) return -1;
    for (int k = 0; k < (int)KEYS; k++) free(r->names[k]);
    for (int f = 0; f < FAMILIES; f++) {
        for (int c = 0; c < r->count[f]; c++) {
            channel *ch = &r->channels[f][c];
            free(ch->name); free(ch->unit); free(ch->time); free(ch->value);
        }
        free(r->channels[f]);
    }
    free(r->start); free(r->duration); free(r);
    runs[idx - 1] = NULL;
    return 0;
}

int64_t close_file_n(const char *full_path_name)
{
    char path[4096];
    normalize(path, full_path_name);
    for (int i = 1; i <= opened; i++)
        if (runs[i - 1] && !strcmp(runs[i - 1]->path, path)) return close_file_i(i);
    return -1;
}

static const char *name(int idx, int k) { run *r = find(idx); return r ? r->names[k] : NULL; }
const char *get_vehicle_name(int idx) { return name(idx, 0); }
const char *get_racer_name(int idx) { return name(idx, 1); }
const char *get_track_name(int idx) { return name(idx, 2); }
const char *get_championship_name(int idx) { return name(idx, 3); }
const char *get_venue_type_name(int idx) { return name(idx, 4); }

struct tm *get_date_and_time(int idx) { run *r = find(idx); return r ? &r->date : NULL; }

int64_t get_laps_count(int idx) { run *r = find(idx); return r ? r->laps : 0; }

int64_t get_lap_info(int idx, int idxl, double *pstart, double *pduration)
{
    run *r = find(idx);
    if (!r || idxl < 0 || idxl >= r->laps) return 0;
    *pstart = r->start[idxl];
    *pduration = r->duration[idxl];
    return 1;
}

/* The same seven calls for each family: get_channel_name, get_GPS_channel_name, get_GPS_raw_channel_name... */
#define FAMILY(P, F) \
int64_t get_##P##channels_count(int idx) { run *r = find(idx); return r ? r->count[F] : 0; } \
const char *get_##P##channel_name(int idx, int64_t c) { channel *ch = find_channel(idx, F, c); return ch ? ch->name : NULL; } \
const char *get_##P##channel_units(int idx, int64_t c) { channel *ch = find_channel(idx, F, c); return ch ? ch->unit : NULL; } \
int64_t get_##P##channel_samples_count(int idx, int64_t c) { return samples(idx, F, c, 1, 0, NULL, NULL, 0); } \
int64_t get_##P##channel_samples(int idx, int64_t c, double *t, double *v, int cnt) \
    { return samples(idx, F, c, 1, 0, t, v, cnt); } \
int64_t get_lap_##P##channel_samples_count(int idx, int lap, int64_t c) { return samples(idx, F, c, 0, lap, NULL, NULL, 0); } \
int64_t get_lap_##P##channel_samples(int idx, int lap, int64_t c, double *t, double *v, int cnt) \
    { return samples(idx, F, c, 0, lap, t, v, cnt); }

FAMILY(, BASIC)
FAMILY(GPS_, GPS)
FAMILY(GPS_raw_, GPS_RAW)
