/* Stand-in for the DAM3000M serial I/O modules' driver library, DAM3000M_32.dll, with the functions
   that 002's and 003's programs call. A handle stands for a COM port (1 and up); the modules on it
   are named by device address, and each keeps its 16-bit registers in a file of its own,
   $TMPDIR/DAM3000M-COM<port>-<address>.reg (or under /tmp), so that a read returns what was
   written. A 32-bit value takes two registers, its low half in the first. */
#include <fcntl.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>

#define PORTS 16
#define DO_LINES 16

static int port[PORTS + 1];         /* port[h] is the COM port of handle h, 0 when h is free */

static int known(intptr_t h) { return h >= 1 && h <= PORTS && port[h]; }

intptr_t DAM3000M_CreateDevice(int lPortNum)
{
    int h;
    if (lPortNum < 1)
        return -1;
    for (h = 1; h <= PORTS; h++)
        if (!port[h]) {
            port[h] = lPortNum;
            return h;
        }
    return -1;
}

/* 002 passes (handle, baud, Boolean, timeout), 003 (handle, baud, 8, 0, 0, 100, 0): only the first
   two matter here. */
int DAM3000M_InitDevice(intptr_t h, int lBaud)
{
    return known(h) && lBaud >= 0 && lBaud <= 7;
}

int DAM3000M_ReleaseDevice(intptr_t h)
{
    if (!known(h))
        return 0;
    port[h] = 0;
    return 1;
}

int DAM3000M_SetDeviceDO(intptr_t h, int lDeviceAddr, const uint8_t *byDOSts, int lFirst, int lLast)
{
    int i;
    if (!known(h) || lDeviceAddr < 0 || lDeviceAddr > 255 || lFirst < 0 || lLast < lFirst || lLast >= DO_LINES)
        return 0;
    fprintf(stderr, "DAM3000M COM%d address %d:", port[h], lDeviceAddr);
    for (i = lFirst; i <= lLast; i++)
        fprintf(stderr, " DO%d=%d", i, byDOSts[i - lFirst] != 0);
    fprintf(stderr, "\n");
    return 1;
}

/* Reads (write = 0) or writes count registers from reg on, in the module's file. */
static int regs(intptr_t h, int addr, int reg, int count, uint16_t *v, int write)
{
    char name[4096];
    const char *dir = getenv("TMPDIR");
    ssize_t n;
    int fd;
    if (!known(h) || addr < 0 || addr > 255 || reg < 0 || count < 1 || reg + count > 65536)
        return 0;
    snprintf(name, sizeof name, "%s/DAM3000M-COM%d-%d.reg", dir && *dir ? dir : "/tmp", port[h], addr);
    fd = open(name, O_RDWR | O_CREAT, 0644);
    if (fd < 0)
        return 0;
    n = write ? pwrite(fd, v, count * 2, reg * 2) : pread(fd, v, count * 2, reg * 2);
    close(fd);
    if (n < 0)
        return 0;
    if (!write)                     /* registers past the end of the file hold 0 */
        for (; n < count * 2; n += 2)
            v[n / 2] = 0;
    return 1;
}

int DAM3000M_WriteSingleReg(intptr_t h, int lDeviceAddr, int lRegAddr, uint16_t wValue)
{
    return regs(h, lDeviceAddr, lRegAddr, 1, &wValue, 1);
}

int DAM3000M_WriteMultiRegsUInt32(intptr_t h, int lDeviceAddr, int lFirstReg, int lCount, uint32_t *lValue)
{
    return lCount >= 1 && lCount <= 32768 && regs(h, lDeviceAddr, lFirstReg, 2 * lCount, (uint16_t *)lValue, 1);
}

int DAM3000M_ReadMultiRegsUInt32(intptr_t h, int lDeviceAddr, int lFirstReg, int lCount, uint32_t *lValue)
{
    return lCount >= 1 && lCount <= 32768 && regs(h, lDeviceAddr, lFirstReg, 2 * lCount, (uint16_t *)lValue, 0);
}
