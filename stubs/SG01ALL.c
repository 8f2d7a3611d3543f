/*
 * Stand-in for SG01ALL.dll, the Windows DLL that drives the SG01 USB signal generator.
 * It holds no hardware code: the generators it reports are the serials listed, separated by
 * commas, in the environment variable SG01_DEVICES (numbered from 1 in that order), and each
 * write is kept as that generator's state and logged, one line a call, to the file that
 * SG01_LOG names, else to standard error. build.sh exports the functions under the ordinals
 * that the programs bind (#102, #200 to #204).
 */
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define MAXDEV 16
#define DEVFILE "C:\\Program Files\\TelbeLix\\SG01\\SG01GUI\\devices.dev"
#define REFUSED 100

static char serials[MAXDEV][32];
static int freqs[MAXDEV + 1];
static double pwrs[MAXDEV + 1];
static int outputs[MAXDEV + 1];

/* Reads SG01_DEVICES into serials; returns how many generators are attached. */
static int attached(void)
{
    const char *list = getenv("SG01_DEVICES");
    int n = 0;
    while (list && *list && n < MAXDEV) {
        size_t len = strcspn(list, ",");
        if (len > 0 && len < sizeof serials[0]) {
            memcpy(serials[n], list, len);
            serials[n++][len] = '\0';
        }
        list += len;
        if (*list == ',') list++;
    }
    return n;
}

/* Whether generator number dev is attached. */
static int isattached(int dev)
{
    return dev >= 1 && dev <= attached();
}

/* Logs one call on generator dev and returns 0 when it is attached, else REFUSED. */
static int logcall(int dev, const char *call, const char *format, ...)
{
    int ok = isattached(dev);
    const char *name = getenv("SG01_LOG");
    FILE *log = name && *name ? fopen(name, "a") : stderr;
    va_list args;
    if (!log) log = stderr;
    fprintf(log, "device %d %s %s ", dev, ok ? serials[dev - 1] : "-", call);
    va_start(args, format);
    vfprintf(log, format, args);
    va_end(args);
    fprintf(log, " %s\n", ok ? "ok" : "refused");
    if (log != stderr) fclose(log);
    return ok ? 0 : REFUSED;
}

/* #102: lists the attached generators in devices.dev, "number<TAB>serial without SG". */
int ScanSG(void)
{
    int i, n = attached();
    FILE *f = fopen(DEVFILE, "w");
    if (!f) return 1;
    for (i = 0; i < n; i++)
        fprintf(f, "%d\t%s\n", i + 1, strncmp(serials[i], "SG", 2) ? serials[i] : serials[i] + 2);
    return fclose(f) ? 1 : 0;
}

/* #200: the number of the attached generator with that serial, -1 when none has it. */
int GetDeviceNumber(const char *serial)
{
    int i, n = attached();
    for (i = 0; i < n; i++)
        if (serial && !strcmp(serials[i], serial)) return i + 1;
    return -1;
}

/* #201: RF output on (non-zero) or off. */
int output_ONOFF(int dev, int onoff)
{
    int ret = logcall(dev, "output_ONOFF", "%s", onoff ? "on" : "off");
    if (!ret) outputs[dev] = onoff != 0;
    return ret;
}

/* #202: frequency in kHz. */
int write_freq(int dev, int freq)
{
    int ret = logcall(dev, "write_freq", "%d kHz", freq);
    if (!ret) freqs[dev] = freq;
    return ret;
}

/* #203: output level in dBm. */
int write_pwr(int dev, double pwr)
{
    int ret = logcall(dev, "write_pwr", "%g dBm", pwr);
    if (!ret) pwrs[dev] = pwr;
    return ret;
}

/* #204: stores the present frequency and level in the generator. */
int Store_freq_pwr(int dev)
{
    int ok = isattached(dev);
    return logcall(dev, "Store_freq_pwr", "%d kHz %g dBm", ok ? freqs[dev] : 0, ok ? pwrs[dev] : 0.0);
}
