/* Stand-in for the USB CAN-FD adapter's driver library ECanFDVci.dll, which can't be had here.
 * It plays one adapter, at device index 0, whose bus echoes back every frame it is sent.
 * Built as libECanFDVci.so, which Mono loads for the DllImport name "ECanFDVci.dll". */
#include <string.h>

typedef struct {
    unsigned char CanORCanfdType, DataLen, Reserved[2];
    unsigned int ID;
    unsigned char TimeStamp[8];
    unsigned char Data[64];
} CANFD_OBJ;

typedef struct {
    int NominalBitRateSelect, DataBitRateSelect, CanReceMode, CanSendMode;
} INIT_CONFIG;

#define QUEUE_SIZE 1024

static int opened, started;
static CANFD_OBJ queue[QUEUE_SIZE];
static unsigned int queued;

static int channel_ok(unsigned int DeviceInd, unsigned int CANInd)
{
    return opened && DeviceInd == 0 && CANInd == 0;
}

unsigned int OpenDeviceFD(unsigned int DeviceType, unsigned int DeviceInd)
{
    if (DeviceInd != 0 || opened)
        return 1;
    opened = 1;
    queued = 0;
    return 0;
}

unsigned int CloseDeviceFD(unsigned int DeviceType, unsigned int DeviceInd)
{
    if (!channel_ok(DeviceInd, 0))
        return 1;
    opened = started = 0;
    return 0;
}

unsigned int InitCANFD(unsigned int DeviceType, unsigned int DeviceInd, unsigned int CANInd, INIT_CONFIG *pInitConfig)
{
    return channel_ok(DeviceInd, CANInd) ? 0 : 1;
}

unsigned int StartCANFD(unsigned int DeviceType, unsigned int DeviceInd, unsigned int CANInd)
{
    if (!channel_ok(DeviceInd, CANInd))
        return 1;
    started = 1;
    return 0;
}

unsigned int StopCANFD(unsigned int DeviceType, unsigned int DeviceInd, unsigned int CANInd)
{
    if (!channel_ok(DeviceInd, CANInd))
        return 1;
    started = 0;
    return 0;
}

unsigned int TransmitFD(unsigned int DeviceType, unsigned int DeviceInd, unsigned int CANInd, CANFD_OBJ *pSend, unsigned int Length)
{
    if (!channel_ok(DeviceInd, CANInd) || !started || Length > QUEUE_SIZE - queued)
        return 1;
    memcpy(queue + queued, pSend, Length * sizeof(CANFD_OBJ));
    queued += Length;
    return 0;
}

unsigned int ReceiveFD(unsigned int DeviceType, unsigned int DeviceInd, unsigned int CANInd, CANFD_OBJ *pReceive, unsigned int *Len)
{
    unsigned int n = 0;

    if (channel_ok(DeviceInd, CANInd) && started)
        n = *Len < queued ? *Len : queued;
    memcpy(pReceive, queue, n * sizeof(CANFD_OBJ));
    memmove(queue, queue + n, (queued - n) * sizeof(CANFD_OBJ));
    queued -= n;
    *Len = n;
    return 0;
}
