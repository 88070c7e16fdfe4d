/* Stand-in for the PCIE9310 analog-output card's driver library, PCIE9310_32.DLL, with the
   functions that 001's program calls. There is one card, device 0. Its AO task keeps the parameters
   it was given; once triggered it takes samples from its buffer at the sample rate set, and counts
   an underflow each time the buffer runs dry. The structures are laid out as PCIE9310.cs marshals
   them. */
#include <stdint.h>
#include <string.h>
#include <time.h>

#define CHANNELS 32
#define BUF_SAMPS 65536u            /* the buffer, in samples per channel */
#define MIN_RATE 1.0
#define MAX_RATE 1000000.0

typedef struct { uint32_t bChannelEn, nSampleRange, nReserved0, nReserved1, nReserved2, nReserved3; } CH_PARAM;

typedef struct {
    CH_PARAM CHParam[CHANNELS];
    uint32_t nSampleMode, nSampsPerChan;
    double fSampleRate;
    uint32_t nClockSource, nClockOutput, bRegenModeEn, nReserved0, bDTriggerEn, nDTriggerDir,
        nDTriggerSens, nDTrigChannel, bATriggerEn, nATriggerDir;
    float fTriggerLevel;
    uint32_t nATriggerSens, nATrigSource, nSyncTSOut, nDelaySamps,
        nReserved1, nReserved2, nReserved3, nReserved4, nReserved5;
} AO_PARAM;

typedef struct {
    uint32_t bTaskDone, bTriggered, nTaskState, nAvailSampsPerChan, nMaxAvailSampsPerChan,
        nBufSampsPerChan;
    uint64_t nSampsPerChanAcquired;
    uint32_t nHardUnderflowCnt, nSoftUnderflowCnt, nInitTaskCnt, nReleaseTaskCnt, nStartTaskCnt,
        nStopTaskCnt, nTransRate, nReserved0, nReserved1, nReserved2, nReserved3, nReserved4;
} AO_STATUS;

enum { NO_TASK, READY, STARTED, RUNNING, STOPPED };

static int open_, state, dry;
static AO_PARAM param;
static AO_STATUS status;
static uint64_t written;            /* samples per channel written since InitTask */
static double last;                 /* when the samples taken were last brought up to date */

static int known(intptr_t h) { return open_ && h == 1; }

static double now(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec + t.tv_nsec / 1e9;
}

/* Takes the samples due since the last call; when the buffer holds fewer, it runs dry. */
static void run(void)
{
    double t = now();
    if (state == RUNNING) {
        uint64_t due = (uint64_t)((t - last) * param.fSampleRate);
        uint64_t held = written - status.nSampsPerChanAcquired;
        if (due <= held) {
            dry = 0;
            last += due / param.fSampleRate;
            status.nSampsPerChanAcquired += due;
            return;
        }
        status.nSoftUnderflowCnt += !dry;
        dry = 1;
        status.nSampsPerChanAcquired += held;
    }
    last = t;
}

static uint32_t room(void) { return BUF_SAMPS - (uint32_t)(written - status.nSampsPerChanAcquired); }

/* Puts each field that is out of the card's range to a legal value; 0 when it changed any. */
static int legal(AO_PARAM *p)
{
    int ok = 1, i;
#define FIX(bad, good) if (bad) { good; ok = 0; }
    for (i = 0; i < CHANNELS; i++) {
        FIX(p->CHParam[i].bChannelEn > 1, p->CHParam[i].bChannelEn = 1)
        FIX(p->CHParam[i].nSampleRange != 0, p->CHParam[i].nSampleRange = 0)
    }
    FIX(p->nSampleMode > 3, p->nSampleMode = 3)
    FIX(p->nSampsPerChan == 0, p->nSampsPerChan = 1)
    FIX(p->nSampsPerChan > BUF_SAMPS, p->nSampsPerChan = BUF_SAMPS)
    FIX(!(p->fSampleRate >= MIN_RATE), p->fSampleRate = MIN_RATE)
    FIX(p->fSampleRate > MAX_RATE, p->fSampleRate = MAX_RATE)
    FIX(p->nClockSource > 8, p->nClockSource = 0)
    FIX(p->nClockOutput > 8, p->nClockOutput = 0)
    FIX(p->nDTrigChannel > 7, p->nDTrigChannel = 0)
    FIX(p->nDTriggerSens > 2, p->nDTriggerSens = 1)
    FIX(p->nATriggerSens > 2, p->nATriggerSens = 1)
#undef FIX
    return ok;
}

intptr_t PCIE9310_DEV_Create(int id)
{
    if (id != 0)
        return -1;
    open_ = 1;
    return 1;
}

int PCIE9310_DEV_Release(intptr_t h)
{
    if (!known(h))
        return 0;
    open_ = 0;
    state = NO_TASK;
    return 1;
}

int PCIE9310_AO_VerifyParam(intptr_t h, AO_PARAM *p)
{
    return known(h) && legal(p);
}

int PCIE9310_AO_InitTask(intptr_t h, AO_PARAM *p)
{
    AO_PARAM copy = *p;
    if (!known(h) || (state != NO_TASK && state != READY && state != STOPPED) || !legal(&copy))
        return 0;
    param = copy;
    uint32_t inits = status.nInitTaskCnt + 1, releases = status.nReleaseTaskCnt;
    memset(&status, 0, sizeof status);
    status.nInitTaskCnt = inits;
    status.nReleaseTaskCnt = releases;
    written = 0;
    dry = 0;
    state = READY;
    return 1;
}

int PCIE9310_AO_WriteBinary(intptr_t h, const uint16_t *pBin, uint32_t nSamps, uint32_t *pWritten,
                            uint32_t *pAvail, double fTimeout)
{
    double until = now() + fTimeout;
    struct timespec pause = { 0, 1000000 };
    if (!known(h) || state == NO_TASK || !pBin)
        return 0;
    for (run(); room() < nSamps && state == RUNNING && now() < until; run())
        nanosleep(&pause, 0);
    *pWritten = nSamps < room() ? nSamps : room();
    written += *pWritten;
    *pAvail = room();
    return *pWritten == nSamps;
}

int PCIE9310_AO_StartTask(intptr_t h)
{
    if (!known(h) || (state != READY && state != STOPPED))
        return 0;
    status.nStartTaskCnt++;
    state = param.bDTriggerEn || param.bATriggerEn ? STARTED : RUNNING;
    last = now();
    return 1;
}

int PCIE9310_AO_SendSoftTrig(intptr_t h)
{
    if (!known(h) || state != STARTED)
        return 0;
    status.bTriggered = 1;
    state = RUNNING;
    last = now();
    return 1;
}

int PCIE9310_AO_GetStatus(intptr_t h, AO_STATUS *p)
{
    if (!known(h) || state == NO_TASK)
        return 0;
    run();
    status.nTaskState = state;
    status.nBufSampsPerChan = BUF_SAMPS;
    status.nAvailSampsPerChan = room();
    if (room() > status.nMaxAvailSampsPerChan)
        status.nMaxAvailSampsPerChan = room();
    status.nTransRate = (uint32_t)param.fSampleRate;
    *p = status;
    return 1;
}

int PCIE9310_AO_StopTask(intptr_t h)
{
    if (!known(h) || (state != STARTED && state != RUNNING))
        return 0;
    run();
    status.nStopTaskCnt++;
    status.bTaskDone = 1;
    state = STOPPED;
    return 1;
}

int PCIE9310_AO_ReleaseTask(intptr_t h)
{
    if (!known(h) || state == NO_TASK)
        return 0;
    status.nReleaseTaskCnt++;
    state = NO_TASK;
    return 1;
}
