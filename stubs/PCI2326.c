/* Stand-in for the PCI2326 digital I/O card's driver library, PCI2326_32.DLL, with the functions
   that 003's program calls. There is one card, device 0; its DI lines are wired to its DO lines,
   so DI n reads the DO n last set. */
#include <stdint.h>
#include <stdio.h>
#include <string.h>

#define LINES 8

static int open_;
static unsigned char lines[LINES];

static int known(intptr_t h) { return open_ && h == 1; }

intptr_t PCI2326_CreateDevice(int id)
{
    if (id != 0)
        return -1;
    open_ = 1;
    return 1;
}

int PCI2326_ReleaseDevice(intptr_t h)
{
    if (!known(h))
        return 0;
    open_ = 0;
    return 1;
}

/* pDOSts holds one byte a line, DO0 first: nonzero sets it. */
int PCI2326_SetDeviceDO(intptr_t h, const unsigned char *pDOSts)
{
    int i;
    if (!known(h))
        return 0;
    fprintf(stderr, "PCI2326 DO:");
    for (i = 0; i < LINES; i++) {
        lines[i] = pDOSts[i] != 0;
        fprintf(stderr, " DO%d=%d", i, lines[i]);
    }
    fprintf(stderr, "\n");
    return 1;
}

int PCI2326_GetDeviceDI(intptr_t h, unsigned char *pDISts)
{
    if (!known(h))
        return 0;
    memcpy(pDISts, lines, LINES);
    return 1;
}
