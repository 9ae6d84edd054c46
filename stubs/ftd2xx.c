/* Stand-in for FTDI's D2XX driver (FTD2XX.DLL) with only the FT_ functions that
 * MOD_Communication.vb calls, and behind them a plain OPM150 meter (see README.md).
 * The meter's light and state come from the text file named by OPM150_METER, read again on
 * every request: a number is the optical power at the detector in nW; the words "unplugged",
 * "nodetector" and "lowpower" unplug the meter, remove the detector and lower the USB power.
 * The reading is the photocurrent, power times the detector's responsivity at the set
 * wavelength, and the K reply is that responsivity in A/W. Built as libftd2xx.so and mapped
 * for Mono in src/App.config. */
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>

#define FT_OK 0
#define FT_INVALID_HANDLE 1
#define FT_DEVICE_NOT_FOUND 2
#define FT_IO_ERROR 4
#define HANDLE 1
#define MIN_NM 400
#define MAX_NM 1100

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static int is_open, gain = 3, wavelength = 500, detector_out, power_low;
static double power_nw;
static int unplugged, no_detector, low_power;
static char queue[65536], command[16];
static int queued, command_len;
static double last_check;

static double now_seconds(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec + t.tv_nsec / 1e9;
}

static void read_input(void)
{
    const char *path = getenv("OPM150_METER");
    FILE *f = path ? fopen(path, "r") : NULL;
    char word[64];
    power_nw = 0;
    unplugged = no_detector = low_power = 0;
    if (!f)
        return;
    while (fscanf(f, "%63s", word) == 1) {
        char *end;
        double value = strtod(word, &end);
        if (*end == 0 && end != word)
            power_nw = value;
        else if (!strcasecmp(word, "unplugged"))
            unplugged = 1;
        else if (!strcasecmp(word, "nodetector"))
            no_detector = 1;
        else if (!strcasecmp(word, "lowpower"))
            low_power = 1;
    }
    fclose(f);
}

static void reply(const char *line)
{
    int n = (int)strlen(line);
    if (queued + n + 2 > (int)sizeof queue)
        return;
    memcpy(queue + queued, line, n);
    queue[queued + n] = '\n';
    queue[queued + n + 1] = '\r';
    queued += n + 2;
}

/* The unasked messages, sent when the detector or the USB power changes. */
static void report_changes(void)
{
    if (no_detector != detector_out) {
        detector_out = no_detector;
        reply(detector_out ? "DETERR" : "DETOK");
    }
    if (low_power != power_low) {
        power_low = low_power;
        reply(power_low ? "PWRERR" : "PWROK");
    }
}

/* A plain responsivity curve in A/W, rising from 0.1 at 400 nm to 0.6 at 1100 nm, rounded to
 * the three decimals the K reply carries. */
static double responsivity(void)
{
    int nm = wavelength < MIN_NM ? MIN_NM : wavelength > MAX_NM ? MAX_NM : wavelength;
    return (int)((0.1 + 0.5 * (nm - MIN_NM) / (MAX_NM - MIN_NM)) * 1000 + 0.5) / 1000.0;
}

/* Five characters, with as many decimals as fit: 12345, 01234, 123.4, 1.234, 0.123. */
static void five_chars(char *out, double value)
{
    int decimals;
    for (decimals = 3; decimals > 0; decimals--) {
        snprintf(out, 16, "%0*.*f", 5, decimals, value);
        if (strlen(out) == 5)
            return;
    }
    snprintf(out, 16, "%05.0f", value);
}

/* Gains 1 to 3 read in uA, 4 and 5 in nA; each gain's full scale is a tenth of the one below. */
static void measure(void)
{
    static const double full_scale[] = {0, 12285, 1228.5, 122.85, 12285, 1228.5};
    double amps = power_nw * 1e-9 * responsivity();
    double value = gain <= 3 ? amps * 1e6 : amps * 1e9;
    char number[16], line[32];
    if (value > full_scale[gain])
        value = full_scale[gain];
    five_chars(number, value);
    snprintf(line, sizeof line, "I%s%s", number, gain <= 3 ? "uA" : "nA");
    reply(line);
}

static void execute(const char *c)
{
    char line[64], number[16];
    if (detector_out && strcmp(c, "$T") && strcmp(c, "$U") && strcmp(c, "$F") && strcmp(c, "B?")) {
        reply("DETERR");
        return;
    }
    if (!strcmp(c, "$E")) {
        measure();
    } else if (!strcmp(c, "$I")) {
        reply("OPM150");
        reply("Serial:00150");
        reply("DateofManufacturing:2026-01-15");
        snprintf(line, sizeof line, "Detector:S1SI01%dnm-%dnm", MIN_NM, MAX_NM);
        reply(line);
    } else if (c[0] == 'V') {
        if (c[1] >= '1' && c[1] <= '5')
            gain = c[1] - '0';
        snprintf(line, sizeof line, c[1] == '?' ? "V%d" : "V%dOK", gain);
        reply(line);
    } else if (c[0] == 'L') {
        wavelength = atoi(c + 1);
        five_chars(number, responsivity());
        snprintf(line, sizeof line, "KL=%s", number);
        reply(line);
    }
}

/* Commands arrive as a byte stream: "$x", "Vx", "Bx" and "L" with four digits. */
static void take(const char *bytes, int n)
{
    for (int i = 0; i < n; i++) {
        int need;
        command[command_len++] = bytes[i];
        need = command[0] == 'L' ? 5 : (command[0] == '$' || command[0] == 'V' || command[0] == 'B') ? 2 : 1;
        if (command_len < need)
            continue;
        command[command_len] = 0;
        execute(command);
        command_len = 0;
    }
}

int FT_OpenEx(const char *description, int flags, int *handle)
{
    int status = FT_DEVICE_NOT_FOUND;
    (void)flags;
    pthread_mutex_lock(&lock);
    read_input();
    if (!unplugged && description && !strcmp(description, "OPM150")) {
        is_open = 1;
        queued = command_len = 0;
        *handle = HANDLE;
        status = FT_OK;
    }
    pthread_mutex_unlock(&lock);
    return status;
}

static int check(int handle)
{
    return is_open && handle == HANDLE ? FT_OK : FT_INVALID_HANDLE;
}

int FT_SetBaudRate(int handle, int baud) { (void)baud; return check(handle); }
int FT_SetDataCharacteristics(int handle, unsigned char bits, unsigned char stop, unsigned char parity) { (void)bits; (void)stop; (void)parity; return check(handle); }
int FT_SetFlowControl(int handle, int flow, unsigned char xon, unsigned char xoff) { (void)flow; (void)xon; (void)xoff; return check(handle); }
int FT_SetTimeouts(int handle, int read_timeout, int write_timeout) { (void)read_timeout; (void)write_timeout; return check(handle); }
int FT_SetChars(int handle, unsigned char event, unsigned char event_on, unsigned char error, unsigned char error_on) { (void)event; (void)event_on; (void)error; (void)error_on; return check(handle); }
int FT_ResetDevice(int handle) { return check(handle); }

int FT_Purge(int handle, int mask)
{
    pthread_mutex_lock(&lock);
    if (mask & 1)
        queued = 0;
    pthread_mutex_unlock(&lock);
    return check(handle);
}

int FT_Close(int handle)
{
    int status = check(handle);
    is_open = 0;
    return status;
}

int FT_Write(int handle, const char *buffer, int length, int *written)
{
    int status;
    pthread_mutex_lock(&lock);
    read_input();
    if (unplugged)
        is_open = 0;
    status = check(handle);
    *written = 0;
    if (status == FT_OK) {
        report_changes();
        take(buffer, length);
        *written = length;
    } else if (is_open == 0 && handle == HANDLE) {
        status = FT_IO_ERROR;
    }
    pthread_mutex_unlock(&lock);
    return status;
}

int FT_GetQueueStatus(int handle, int *received)
{
    int status;
    pthread_mutex_lock(&lock);
    status = check(handle);
    if (status == FT_OK && now_seconds() - last_check > 0.1) {
        last_check = now_seconds();
        read_input();
        report_changes();
    }
    *received = status == FT_OK ? queued : 0;
    pthread_mutex_unlock(&lock);
    return status;
}

int FT_Read(int handle, char *buffer, int length, int *returned)
{
    int n;
    pthread_mutex_lock(&lock);
    n = check(handle) == FT_OK ? (length < queued ? length : queued) : 0;
    memcpy(buffer, queue, n);
    memmove(queue, queue + n, queued - n);
    queued -= n;
    *returned = n;
    pthread_mutex_unlock(&lock);
    return FT_OK;
}
