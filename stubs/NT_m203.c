/* Stand-in for NT_m203.dll, the data-acquisition board and its driver, which these machines lack.
 * The board answers on the COM port numbered in M203_PORT (1 when unset). Its inputs are wired
 * back as on a loopback plug: channel 0 reads DAC-1, channel 1 reads DAC-2, channels 6 and 7 read
 * the volts in M203_CH6 and M203_CH7, and the digital inputs read the digital-output latch. */
#include <math.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

#pragma pack(push, 4)
typedef struct {            /* field for field as Module1.M203 */
    short comPort;
    double scanInterval;
    short numChannels, tScan, scanChan, lastDigInp, version, pollChan, subSample;
    int rawCount, digOutWord;
    short wordCnt;
    int errorType, bU;
    short filter, divideBy;
    double gain;
    float maxRate;
    short totalPeriods, modeRegLo, modeRegMid, modeRegHi, baud;
    float dac1volts, dac2volts;
    short dacEnable;
    int timeBase, echoTestCount, offsetTotal, runningAvg;
    short dataAcqMode;
    int inputBuffer;
    short wL;
    float gain1;
    double totalBits;
    unsigned char scan, scan1, scan2;
    int retry;
    short ChanChgFlg;
    double Voltage;
} M203;
#pragma pack(pop)

#define FULL_SCALE 8388608.0 /* 2^23 counts for 5 V */

static M203 rec;
static float dacOut[2];
static int digOutLatch;
static FILE *debugFile;
static int scanning;
static double scanStart;
static long scansTaken;

static void trace(const char *call, long value)
{
    if (debugFile) {
        fprintf(debugFile, "%s %ld\n", call, value);
        fflush(debugFile);
    }
}

static double now(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec + t.tv_nsec / 1e9;
}

static double envVolts(const char *name)
{
    const char *v = getenv(name);
    return v ? atof(v) : 0.0;
}

static double channelVolts(int chan)
{
    switch (chan) {
    case 0: return dacOut[0];
    case 1: return dacOut[1];
    case 6: return envVolts("M203_CH6");
    case 7: return envVolts("M203_CH7");
    default: return 0.0;
    }
}

static int toCount(double volts)
{
    double count = round(volts / 5.0 * FULL_SCALE);
    if (count > FULL_SCALE - 1) count = FULL_SCALE - 1;
    if (count < -FULL_SCALE) count = -FULL_SCALE;
    return (int)count;
}

short SetPtrs(M203 *structPnt, unsigned char *newScanBuff, unsigned char *buffDebugMsg)
{
    memcpy(&rec, structPnt, sizeof rec);
    return 0;
}

M203 *GetStructPtr(void) { return &rec; }

short SignOn(short *echoTestFlg, unsigned char fDebug)
{
    const char *port = getenv("M203_PORT");
    short result = rec.comPort + 1 == (port ? atoi(port) : 1) ? 0 : 1;
    if (debugFile) fclose(debugFile);
    debugFile = fDebug == 2 ? fopen("Debug_203", "w") : NULL;
    trace("SignOn COM", rec.comPort + 1);
    return result;
}

short ChangeAnalogOutput(short dacToSet)
{
    trace("ChangeAnalogOutput", dacToSet);
    if (dacToSet == 1) dacOut[0] = rec.dac1volts;
    else if (dacToSet == 2) dacOut[1] = rec.dac2volts;
    else return 1;
    return 0;
}

short SetDigOut(void)
{
    trace("SetDigOut", rec.digOutWord);
    digOutLatch = rec.digOutWord;
    return 0;
}

short GetDigIn(short digInToken)
{
    trace("GetDigIn", digInToken);
    rec.lastDigInp = digOutLatch & 0xFF;
    return 0;
}

void Gconv(void)
{
    trace("Gconv", rec.rawCount);
    rec.Voltage = rec.rawCount * 5000.0 / FULL_SCALE;
}

short GetConversion(void)
{
    trace("GetConversion", rec.pollChan);
    rec.rawCount = toCount(channelVolts(rec.pollChan));
    Gconv();
    return 0;
}

short SetChanCode(void)
{
    trace("SetChanCode", rec.pollChan);
    rec.ChanChgFlg = 0;
    return 0;
}

short StartScanning(int scanToken, int edge)
{
    trace("StartScanning", rec.scanChan);
    scanning = 1;
    scanStart = now();
    scansTaken = 0;
    return 0;
}

int GetNumScansInBuffer(void)
{
    long made, waiting;
    if (!scanning) return 0;
    made = (long)((now() - scanStart) / rec.scanInterval);
    waiting = made - scansTaken;
    if (waiting > rec.inputBuffer) {
        scansTaken = made - rec.inputBuffer;
        waiting = rec.inputBuffer;
    }
    trace("GetNumScansInBuffer", waiting);
    return (int)waiting;
}

short GetOneScan(void)
{
    if (GetNumScansInBuffer() == 0) return 1;
    scansTaken++;
    rec.rawCount = toCount(channelVolts(rec.scanChan));
    trace("GetOneScan", rec.rawCount);
    return 0;
}

short StopScanning(void)
{
    trace("StopScanning", 0);
    scanning = 0;
    return 0;
}

short GetVer(void)
{
    trace("GetVer", 203);
    rec.version = 203;
    return 0;
}

short GetCheckSum(void) { trace("GetCheckSum", 0); return 0; }
short SysCal(void) { trace("SysCal", 0); return 0; }
short ClearVoltageArray(void) { trace("ClearVoltageArray", 0); return 0; }
short SendADMode(void) { trace("SendADMode", rec.modeRegLo); return 0; }

short CheckScanTime(double *newScanInterval, double *maxTime, double *minTime)
{
    trace("CheckScanTime", (long)*newScanInterval);
    return 0;
}
