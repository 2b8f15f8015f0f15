/* Stand-in for the module's Windows driver DLL, DAME3000N_32.dll, and for the module behind it,
 * which can't be had here: one simulated module with 4 DI and 4 DO channels. Only the calls that
 * the programs in src/ make are exported. Its state is kept in a file in the current folder, so
 * that a changed setting still holds at the next run, as on a real module.
 * Built as libDAME3000N_32.so beside each program, where Mono finds it for "DAME3000N_32.dll". */
#include <arpa/inet.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <time.h>

#define STATE_FILE "DAME3000N_32.state"
#define CHANNELS 4
#define PULSES_PER_SECOND 10

typedef struct { /* the 116 bytes of DEVICE_NET_INFO in src/DAME3000N.vb */
    char szIP[16], SubnetMask[16], Gateway[16], MAC[20];
    int lTCPPort, lHTTPPort, lUDPPort, lMode;
    char chDevName[32];
} DEVICE_NET_INFO;

static struct {
    DEVICE_NET_INFO net;
    int diMode[CHANNELS], diCounting[CHANNELS];
    uint32_t diCount[CHANNELS];
    int64_t diSince[CHANNELS]; /* ms when diCount was last set */
    int doMode[CHANNELS];
    unsigned char doValue[CHANNELS];
    uint32_t lowToHigh[CHANNELS], highToLow[CHANNELS], lowWidth[CHANNELS], highWidth[CHANNELS],
        pulseCount[CHANNELS];
} st;

static int loaded;
static unsigned openHandles; /* bit h set: handle h is open */

static void load(void)
{
    FILE *f;
    if (loaded)
        return;
    loaded = 1;
    f = fopen(STATE_FILE, "rb");
    if (f && fread(&st, sizeof st, 1, f) == 1) {
        fclose(f);
        return;
    }
    if (f)
        fclose(f);
    memset(&st, 0, sizeof st);
    strcpy(st.net.szIP, "127.0.0.1");
    strcpy(st.net.SubnetMask, "255.255.255.0");
    strcpy(st.net.Gateway, "127.0.0.1");
    strcpy(st.net.MAC, "00-0A-35-00-01-22");
    st.net.lTCPPort = 502;
    st.net.lHTTPPort = 80;
    st.net.lUDPPort = 5001;
    st.net.lMode = 0;
    strcpy(st.net.chDevName, "IO-4DI4DO");
}

static int save(void)
{
    FILE *f = fopen(STATE_FILE, "wb");
    int ok = f && fwrite(&st, sizeof st, 1, f) == 1;
    if (f)
        ok = fclose(f) == 0 && ok;
    return ok;
}

static int64_t now_ms(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_REALTIME, &ts);
    return (int64_t)ts.tv_sec * 1000 + ts.tv_nsec / 1000000;
}

static int is_open(int h)
{
    load();
    return h > 0 && h < 32 && (openHandles >> h & 1);
}

static int channels(int h, int first, int last)
{
    return is_open(h) && first >= 0 && first <= last && last < CHANNELS;
}

static uint32_t di_value(int ch)
{
    if (!st.diCounting[ch])
        return st.diCount[ch];
    return st.diCount[ch] + (uint32_t)((now_ms() - st.diSince[ch]) * PULSES_PER_SECOND / 1000);
}

static void di_set(int ch, uint32_t value)
{
    st.diCount[ch] = value;
    st.diSince[ch] = now_ms();
}

static int is_ipv4(const char *text)
{
    char s[17];
    struct in_addr a;
    memcpy(s, text, 16);
    s[16] = 0;
    return inet_pton(AF_INET, s, &a) == 1;
}

int DAME3000N_SearchDevice(char *szIP, char *szDevName, char *szMAC, int lUDPPort, int *lCount,
                           int lSendTimeout, int lRcvTimeout)
{
    load();
    *lCount = 0;
    if (lUDPPort != st.net.lUDPPort)
        return 1;
    memcpy(szIP, st.net.szIP, sizeof st.net.szIP);
    strcpy(szDevName, st.net.chDevName);
    memcpy(szMAC, st.net.MAC, sizeof st.net.MAC);
    *lCount = 1;
    return 1;
}

intptr_t DAME3000N_CreateDevice(const char *szIP, int lPort, int lSendTimeout, int lRcvTimeout)
{
    int h;
    load();
    if (strncmp(szIP, st.net.szIP, sizeof st.net.szIP) != 0 || lPort != st.net.lTCPPort)
        return -1;
    for (h = 1; h < 32 && (openHandles >> h & 1); h++)
        ;
    if (h == 32)
        return -1;
    openHandles |= 1u << h;
    return h;
}

int DAME3000N_ReleaseDevice(int hDevice)
{
    if (!is_open(hDevice))
        return 0;
    openHandles &= ~(1u << hDevice);
    return 1;
}

int DAME3000N_GetDeviceVersion(int hDevice, char *szVersion)
{
    if (!is_open(hDevice))
        return 0;
    strcpy(szVersion, "V1.00 (stand-in)");
    return 1;
}

int DAME3000N_GetNetworkConfig(int hDevice, DEVICE_NET_INFO *pNetInfo)
{
    if (!is_open(hDevice))
        return 0;
    *pNetInfo = st.net;
    return 1;
}

int DAME3000N_SetNetworkConfig(int hDevice, const DEVICE_NET_INFO *pNetInfo)
{
    if (!is_open(hDevice) || !is_ipv4(pNetInfo->szIP) || !is_ipv4(pNetInfo->SubnetMask) ||
        !is_ipv4(pNetInfo->Gateway))
        return 0;
    st.net = *pNetInfo;
    return save();
}

int DAME3000N_DISetMode(int hDevice, const int *Mode, int lFirstChannel, int lLastChannel)
{
    int ch;
    if (!channels(hDevice, lFirstChannel, lLastChannel))
        return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++)
        st.diMode[ch] = Mode[ch - lFirstChannel];
    return save();
}

int DAME3000N_DISetCNTInitialValue(int hDevice, const uint32_t *lInitialValue, int lFirstChannel,
                                   int lLastChannel)
{
    int ch;
    if (!channels(hDevice, lFirstChannel, lLastChannel))
        return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++)
        di_set(ch, lInitialValue[ch - lFirstChannel]);
    return save();
}

int DAME3000N_DISetStartCNT(int hDevice, const unsigned char *bDICNTSts, int lFirstChannel,
                            int lLastChannel)
{
    int ch;
    if (!channels(hDevice, lFirstChannel, lLastChannel))
        return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++) {
        di_set(ch, di_value(ch));
        st.diCounting[ch] = bDICNTSts[ch - lFirstChannel] != 0;
    }
    return save();
}

int DAME3000N_DIClearCNTValue(int hDevice, int lChannel)
{
    if (!channels(hDevice, lChannel, lChannel))
        return 0;
    di_set(lChannel, 0);
    return save();
}

int DAME3000N_DIGetCNTorFreqValue(int hDevice, uint32_t *lCurrentVal, int lFirstChannel,
                                  int lLastChannel)
{
    int ch;
    if (!channels(hDevice, lFirstChannel, lLastChannel))
        return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++)
        lCurrentVal[ch - lFirstChannel] = di_value(ch);
    return 1;
}

int DAME3000N_DOSetMode(int hDevice, const int *Mode, int lFirstChannel, int lLastChannel)
{
    int ch;
    if (!channels(hDevice, lFirstChannel, lLastChannel))
        return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++)
        if (Mode[ch - lFirstChannel] < 0 || Mode[ch - lFirstChannel] > 4)
            return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++)
        st.doMode[ch] = Mode[ch - lFirstChannel];
    return save();
}

int DAME3000N_DOSetValue(int hDevice, const unsigned char *byDOSts, int lFirstChannel,
                         int lLastChannel)
{
    int ch;
    if (!channels(hDevice, lFirstChannel, lLastChannel))
        return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++)
        if (byDOSts[ch - lFirstChannel] > 1)
            return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++)
        st.doValue[ch] = byDOSts[ch - lFirstChannel];
    return save();
}

int DAME3000N_DOSetValue_Line(int hDevice, int bDOSts, int lChannel)
{
    if (!channels(hDevice, lChannel, lChannel) || bDOSts < 0 || bDOSts > 1)
        return 0;
    st.doValue[lChannel] = (unsigned char)bDOSts;
    return save();
}

static int set_times(uint32_t *to, int hDevice, const uint32_t *from, int lFirstChannel,
                     int lLastChannel, uint32_t max)
{
    int ch;
    if (!channels(hDevice, lFirstChannel, lLastChannel))
        return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++)
        if (from[ch - lFirstChannel] > max)
            return 0;
    for (ch = lFirstChannel; ch <= lLastChannel; ch++)
        to[ch] = from[ch - lFirstChannel];
    return save();
}

int DAME3000N_DOSetLowToHighTime(int hDevice, const uint32_t *DelayTime, int lFirstChannel,
                                 int lLastChannel)
{
    return set_times(st.lowToHigh, hDevice, DelayTime, lFirstChannel, lLastChannel, 65535);
}

int DAME3000N_DOSetHighToLowTime(int hDevice, const uint32_t *DelayTime, int lFirstChannel,
                                 int lLastChannel)
{
    return set_times(st.highToLow, hDevice, DelayTime, lFirstChannel, lLastChannel, 65535);
}

int DAME3000N_DOSetPulseWidth(int hDevice, const uint32_t *lLowWidth, const uint32_t *lHighWidth,
                              int lFirstChannel, int lLastChannel)
{
    return set_times(st.lowWidth, hDevice, lLowWidth, lFirstChannel, lLastChannel, UINT32_MAX) &&
           set_times(st.highWidth, hDevice, lHighWidth, lFirstChannel, lLastChannel, UINT32_MAX);
}

int DAME3000N_DOSetPulseOutputCount(int hDevice, const uint32_t *PuOutPutNum, int lFirstChannel,
                                    int lLastChannel)
{
    return set_times(st.pulseCount, hDevice, PuOutPutNum, lFirstChannel, lLastChannel, UINT32_MAX);
}
