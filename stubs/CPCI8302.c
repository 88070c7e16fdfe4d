/* Stand-in for the CPCI8302 card's driver library, CPCI8302_32, with the functions that 001's DA
   window calls. There is one card, device 0, with DA channels 0 to 3, output ranges 0 to 5 and
   12-bit codes. */
#include <stdint.h>
#include <stdio.h>

static int open_;

intptr_t CPCI8302_CreateDevice(int id)
{
    if (id != 0)
        return -1;
    open_ = 1;
    return 1;
}

int CPCI8302_WriteDeviceDA(intptr_t h, int range, int16_t code, int channel)
{
    if (!open_ || h != 1 || channel < 0 || channel > 3 || range < 0 || range > 5 || code < 0 || code > 4095)
        return 0;
    fprintf(stderr, "CPCI8302 DA: channel %d range %d code %d\n", channel, range, code);
    return 1;
}
