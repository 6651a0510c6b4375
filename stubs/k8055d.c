/*
 * Stand-in for the K8055 board's driver k8055d.dll, which is a Windows DLL and needs the device.
 * Built as libk8055d.so, where Mono finds it for `Declare ... Lib "k8055d.dll"`.
 *
 * The board is a plain text file named by the environment variable K8055_BOARD, one "name value"
 * a line, read afresh at every call:
 *   card      the card address (0..3) that the board's jumpers give
 *   A1, A2    analog inputs (0..255)          I        digital inputs 1..5 as a mask (bit 0 = input 1)
 *   C1, C2    counter values                  T1, T2  counter debounce times (written)
 *   DA1, DA2  analog outputs (written)        O        digital outputs 1..8 as a mask (written)
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define MAX_LINES 64
#define STAND_IN_VERSION 1

static char names[MAX_LINES][16];
static long values[MAX_LINES];
static int count;

static int load(void)
{
    const char *path = getenv("K8055_BOARD");
    FILE *f = path ? fopen(path, "r") : NULL;
    char line[128];
    count = 0;
    if (!f)
        return 0;
    while (count < MAX_LINES && fgets(line, sizeof line, f))
        if (sscanf(line, "%15s %ld", names[count], &values[count]) == 2)
            count++;
    fclose(f);
    return 1;
}

static int find(const char *name)
{
    for (int i = 0; i < count; i++)
        if (strcmp(names[i], name) == 0)
            return i;
    return -1;
}

static long get(const char *name)
{
    load();
    int i = find(name);
    return i < 0 ? 0 : values[i];
}

static void put(const char *name, long value)
{
    const char *path = getenv("K8055_BOARD");
    FILE *f;
    if (!load() || !(f = fopen(path, "w")))
        return;
    int i = find(name);
    if (i < 0 && count < MAX_LINES) {
        i = count++;
        snprintf(names[i], sizeof names[i], "%s", name);
    }
    if (i >= 0)
        values[i] = value;
    for (int j = 0; j < count; j++)
        fprintf(f, "%s %ld\n", names[j], values[j]);
    fclose(f);
}

static const char *channel_name(const char *prefix, int channel)
{
    static char name[16];
    snprintf(name, sizeof name, "%s%d", prefix, channel);
    return name;
}

int OpenDevice(int cardAddress)
{
    int card = load() ? find("card") : -1;
    if (card < 0 || values[card] != cardAddress)
        return -1;
    return cardAddress;
}

void CloseDevice(void) {}

int Version(void) { return STAND_IN_VERSION; }

int ReadAnalogChannel(int channel) { return (int)get(channel_name("A", channel)); }

void ReadAllAnalog(int *data1, int *data2)
{
    *data1 = ReadAnalogChannel(1);
    *data2 = ReadAnalogChannel(2);
}

void OutputAnalogChannel(int channel, int data) { put(channel_name("DA", channel), data); }

void OutputAllAnalog(int data1, int data2)
{
    OutputAnalogChannel(1, data1);
    OutputAnalogChannel(2, data2);
}

void ClearAnalogChannel(int channel) { OutputAnalogChannel(channel, 0); }

void SetAnalogChannel(int channel) { OutputAnalogChannel(channel, 255); }

void SetAllAnalog(void) { OutputAllAnalog(255, 255); }

void ClearAllAnalog(void) { OutputAllAnalog(0, 0); }

void SetDigitalChannel(int channel) { put("O", get("O") | (1L << (channel - 1))); }

void ClearDigitalChannel(int channel) { put("O", get("O") & ~(1L << (channel - 1))); }

void SetAllDigital(void) { put("O", 255); }

void ClearAllDigital(void) { put("O", 0); }

int ReadDigitalChannel(int channel) { return (get("I") >> (channel - 1)) & 1; }

int ReadAllDigital(void) { return (int)get("I"); }

int ReadCounter(int counterNr) { return (int)get(channel_name("C", counterNr)); }

void ResetCounter(int counterNr) { put(channel_name("C", counterNr), 0); }

void SetCounterDebounceTime(int counterNr, int debounceTime) { put(channel_name("T", counterNr), debounceTime); }
