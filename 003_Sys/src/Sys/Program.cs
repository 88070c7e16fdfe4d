/*
 * Runs a console check of the board's digital I/O through the PCI2326 wrapper. It opens device 0,
 * then on each pass writes an alternating pattern to eight DO channels, prints each one, waits for
 * a key, reads eight DI channels and prints each as On or Off. The one device handle is shared by
 * every call, so it must be created first and released last. The loop ends when ESC is pressed or
 * the DI read fails; either way control falls through to ReleaseDevice.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    class Program
    {
        /// <summary>
        /// Blocks until one key is pressed and returns its code. It is used both as a pause and as
        /// the quit test.
        /// </summary>
        [DllImport("msvcrt.dll")]
        public static extern int _getch();

        [DllImport("msvcrt.dll")]
        public static extern int _kbhit();

        static void Main(string[] args)
        {
            IntPtr handle;
            int DeviceID, count;
            // One element per channel, each holding 0 or 1. Index n corresponds to DOn or DIn.
            byte[] DOST = new byte[8];
            byte[] DIST = new byte[8];
            // Selects the first board; this ID is passed to CreateDevice.
            DeviceID = 0;

            handle = PCI2326.PCI2326_CreateDevice(DeviceID);

            // Only the value -1 is treated as failure. The key wait keeps the message on screen,
            // and the early return skips ReleaseDevice because no device was opened.
            if (handle == (IntPtr)(-1))//INVALID_HANDLE_VALUE
            {
                Console.WriteLine("PCI2326_CreateDevice   Error");
                _getch();
                return;
            }

            do
            {
                // Odd channels are set and even channels are reset. The pattern is rewritten on
                // every pass.
                DOST[0] = 0;
                DOST[1] = 1;
                DOST[2] = 0;
                DOST[3] = 1;
                DOST[4] = 0;
                DOST[5] = 1;
                DOST[6] = 0;
                DOST[7] = 1;

                // Passing the first element by ref gives the native call the address where the
                // array begins.
                PCI2326.PCI2326_SetDeviceDO(handle, ref DOST[0]);

                // The messages print the DOST contents as they are after the SetDeviceDO call.
                if (DOST[0] == 1)
                {
                    Console.WriteLine("DO0 = SET ");
                }
                else
                {
                    Console.WriteLine("DO0 = RESET ");
                }
                if (DOST[1] == 1)
                {
                    Console.WriteLine("DO1 = SET ");
                }
                else
                {
                    Console.WriteLine("DO1 = RESET ");
                }
                if (DOST[2] == 1)
                {
                    Console.WriteLine("DO2 = SET ");
                }
                else
                {
                    Console.WriteLine("DO2 = RESET ");
                }
                if (DOST[3] == 1)
                {
                    Console.WriteLine("DO3 = SET ");
                }
                else
                {
                    Console.WriteLine("DO3 = RESET ");
                }
                if (DOST[4] == 1)
                {
                    Console.WriteLine("DO4 = SET ");
                }
                else
                {
                    Console.WriteLine("DO4 = RESET ");
                }
                if (DOST[5] == 1)
                {
                    Console.WriteLine("DO5 = SET ");
                }
                else
                {
                    Console.WriteLine("DO5 = RESET ");
                }
                if (DOST[6] == 1)
                {
                    Console.WriteLine("DO6 = SET ");
                }
                else
                {
                    Console.WriteLine("DO6 = RESET ");
                }
                if (DOST[7] == 1)
                {
                    Console.WriteLine("DO7 = SET ");
                }
                else
                {
                    Console.WriteLine("DO7 = RESET ");
                }

                Console.WriteLine("Press any key to continue get DI...");
                _getch();
                Console.WriteLine("  ");

                // Any return value of zero or less counts as failure here. The break leaves the
                // loop, so ReleaseDevice still runs.
                if (PCI2326.PCI2326_GetDeviceDI(handle, ref DIST[0]) <= 0)
                {
                    Console.WriteLine("GetDeviceDI Error ");
                    _getch();
                    break;
                }

                // Only a value of exactly 1 prints On; 0 or any other value prints Off.
                if (DIST[0] == 1)
                {
                    Console.WriteLine("DI0 = On ");
                }
                else
                {
                    Console.WriteLine("DI0 = Off ");
                }
                if (DIST[1] == 1)
                {
                    Console.WriteLine("DI1 = On ");
                }
                else
                {
                    Console.WriteLine("DI1 = Off ");
                }
                if (DIST[2] == 1)
                {
                    Console.WriteLine("DI2 = On ");
                }
                else
                {
                    Console.WriteLine("DI2 = Off ");
                }
                if (DIST[3] == 1)
                {
                    Console.WriteLine("DI3 = On ");
                }
                else
                {
                    Console.WriteLine("DI3 = Off ");
                }
                if (DIST[4] == 1)
                {
                    Console.WriteLine("DI4 = On ");
                }
                else
                {
                    Console.WriteLine("DI4 = Off ");
                }
                if (DIST[5] == 1)
                {
                    Console.WriteLine("DI5 = On ");
                }
                else
                {
                    Console.WriteLine("DI5 = Off ");
                }
                if (DIST[6] == 1)
                {
                    Console.WriteLine("DI6 = On ");
                }
                else
                {
                    Console.WriteLine("DI6 = Off ");
                }
                if (DIST[7] == 1)
                {
                    Console.WriteLine("DI7 = On ");
                }
                else
                {
                    Console.WriteLine("DI7 = Off ");
                }

                Console.WriteLine(" ");
                Console.WriteLine("Press ESC to quit ");
                // 27 is the ESC key code. Any other key starts another pass, which writes the DO
                // pattern again.
                count = _getch();
            }
            while (count != 27);

            // Reached after ESC or after a DI failure, but not after a failed CreateDevice.
            PCI2326.PCI2326_ReleaseDevice(handle);
        }
    }
}
