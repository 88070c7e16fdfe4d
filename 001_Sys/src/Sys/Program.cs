/*
 * Drives one analog output task on a PCIE9310 device from the console. It fills a parameter
 * struct, lets the driver check and adjust it, initialises the task and writes one block of
 * samples. On a keypress it starts the task and sends a software trigger, then keeps writing the
 * same block until a key is pressed, printing the driver's status counters every few seconds.
 * After a successful init, every path ends by stopping and releasing the task and freeing the
 * device handle; a failed create or init returns earlier.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    class Program
    {
        /// <summary>
        /// Requested samples per channel for each write. The verify and init calls may change it,
        /// so the writes use the count read back from AOParam.
        /// </summary>
        public const uint WRITE_SIZE = 4096;
        /// <summary>
        /// Passed by reference to the verify and init calls, which may rewrite its fields before
        /// the program reads them back.
        /// </summary>
        static public PCIE9310.PCIE9310_AO_PARAM AOParam;
        static public PCIE9310.PCIE9310_AO_STATUS AOStatus;
        static public AGPRS1081.THREAD_DATA ThreadData;
        static public sbyte[] chIPAddr = new sbyte[16];
        static public float[] sData = new float[8];
        static public byte[] byData = new byte[8];
        /// <summary>
        /// _getch blocks until a key is pressed and consumes it. _kbhit only reports whether a key
        /// is waiting, so the output loop can poll without blocking.
        /// </summary>
        [DllImport("msvcrt.dll")]
        public static extern Int32 _getch();
        [DllImport("msvcrt.dll")]
        public static extern Int32 _kbhit();
        /// <summary>
        /// Whole seconds between the Unix epoch and the local clock, because DateTime.Now is local
        /// time. It is only used for differences, so the zone offset cancels out.
        /// </summary>
        public static Int64 GetTimeStamp()
        {
            return Convert.ToInt64((DateTime.Now - (new System.DateTime(1970, 1, 1, 0, 0, 0, 0))).TotalSeconds);
        }
        static void Main(string[] args)
        {
            // 设置AO参数
            AOParam.CHParam = new PCIE9310.PCIE9310_AO_CH_PARAM[PCIE9310.PCIE9310_AO_MAX_CHANNELS];
            IntPtr hDevice;
            // Sample block passed unchanged to every write call, with nSampsPerChan as the count
            // per channel.
            ushort[] pWriteBuf = new ushort[131072];

            uint nSampsPerChan = 0, nSampsPerChanWritten = 0, nSoftBufSize = 0;
            double fTimeout = 10.0;
            uint i;
            // Starting at zero makes the first loop pass print status at once, because the current
            // timestamp minus zero is far above 2.
            Int64 nLastTimeStamp = 0;

            // 创建设备
            hDevice = PCIE9310.PCIE9310_DEV_Create(0);
            // A handle of -1 marks a failed create, and this path returns without any release
            // call.
            if (hDevice == (IntPtr)(-1))
            {
                Console.WriteLine("DEV_Create Error...\n");
                _getch();
                return;
            }

            // 设置输出通道
            for (i = 0; i < PCIE9310.PCIE9310_AO_MAX_CHANNELS; i++)
            {
                AOParam.CHParam[i].bChannelEn = 1;
                AOParam.CHParam[i].nSampleRange = 0;
                AOParam.CHParam[i].nReserved0 = 0;
                AOParam.CHParam[i].nReserved1 = 0;
                AOParam.CHParam[i].nReserved2 = 0;
            }
            AOParam.fSampleRate = 350000.0;          // 设置实际输出速率350k
            AOParam.nSampleMode = (uint)PCIE9310.PCIE9310_AO_SAMPLE_MODE.AO_MODE_FIFO;
            AOParam.bRegenModeEn = 0;
            AOParam.nSampsPerChan = WRITE_SIZE;
            AOParam.nClockSource = (uint)PCIE9310.PCIE9310_AO_CLOCK_SOURCE.AO_CLOCK_ONBOARD;
            AOParam.nClockOutput = (uint)PCIE9310.PCIE9310_AO_CLOCK_OUTPUT.AO_CLOCK_OUTPUT_NONE;
            // The digital trigger is set to the rising edge on PFI2, while the start sequence
            // below sends a software trigger.
            AOParam.bDTriggerEn = 1;
            AOParam.nDTriggerDir = (uint)PCIE9310.PCIE9310_AO_TRIGGER_DIR.AO_TRIGGER_INPUT;
            AOParam.nDTrigChannel = (uint)PCIE9310.PCIE9310_PFI_CHANNEL.PFI2;
            AOParam.nDTriggerSens = (uint)PCIE9310.PCIE9310_TRIGGER_SENSITIVITY.AO_TRIGGER_RISING;
            AOParam.bATriggerEn = 0;
            AOParam.nATriggerDir = (uint)PCIE9310.PCIE9310_AO_TRIGGER_DIR.AO_TRIGGER_INPUT;
            AOParam.fTriggerLevel = 0.0f;
            AOParam.nATriggerSens = (uint)PCIE9310.PCIE9310_TRIGGER_SENSITIVITY.AO_TRIGGER_RISING;
            AOParam.nReserved0 = 0;
            AOParam.nReserved1 = 0;
            AOParam.nReserved2 = 0;

            // 参数检查并设定
            // 当参数有错或某项功能不支持时会返回FALSE，注意查看PCIE9310.log, 
            // 参数会被全部自动调整为合法值，用户可以根据需要修改参数，然后调用参数初始化函数
            if (!PCIE9310.PCIE9310_AO_VerifyParam(hDevice, ref AOParam))
            {
                // A false result does not stop the program. It waits for a key, then goes on with
                // the values the driver wrote into AOParam.
                Console.WriteLine("参数有错，已被调整为合法值，请注意查看日志文件PCIE9310.log, 按任意键继续...\n");
                _getch();
            }

            // 初始化AO任务
            if (!PCIE9310.PCIE9310_AO_InitTask(hDevice, ref AOParam))
            {
                Console.WriteLine("AO_InitTask Error\n");
                _getch();
                // Init failed, so only the device handle is freed here. The stop and release-task
                // calls at the end are skipped by the return.
                PCIE9310.PCIE9310_DEV_Release(hDevice);
                return;
            }
            // Reads the count back after verify and init, so the writes use the possibly adjusted
            // value instead of WRITE_SIZE.
            nSampsPerChan = AOParam.nSampsPerChan;
            for (i = 0; i < PCIE9310.PCIE9310_AO_MAX_CHANNELS; i++)
            {
                AOParam.CHParam[i].bChannelEn = 1;
                AOParam.CHParam[i].nSampleRange = 0;
                AOParam.CHParam[i].nReserved0 = 0;
                AOParam.CHParam[i].nReserved1 = 0;
                AOParam.CHParam[i].nReserved2 = 0;
            }
            // One block is written before the task is started. If this write fails, the start and
            // the loop are skipped and cleanup runs.
            if (!PCIE9310.PCIE9310_AO_WriteBinary(hDevice, pWriteBuf, nSampsPerChan, ref nSampsPerChanWritten, ref nSoftBufSize, fTimeout))
            {
                Console.WriteLine("AO_WriteBinary Error...\n");
                _getch();
            }
            else
            {
                // 启动AO转换任务
                Console.WriteLine("Press any key to start...\n");
                _getch();
                if (!PCIE9310.PCIE9310_AO_StartTask(hDevice))
                {
                    Console.WriteLine("AO_StartTask Error\n");
                    _getch();
                }
                // 发送软件触发信号
                else if (!PCIE9310.PCIE9310_AO_SendSoftTrig(hDevice))
                {
                    Console.WriteLine("AO_SendSoftTrig Error\n");
                    _getch();
                }
                else
                {
                    // 输出波形数据
                    Console.WriteLine("Outputting voltage waveform, press any key to quit...\n");

                    // Polls without consuming the key, so the key that ends the loop stays unread.
                    while (Convert.ToBoolean(_kbhit()) == false)
                    {
                        // 每隔一段时间读取一下状态信息，主要是查看两个counter是否Underflow
                        if (GetTimeStamp() - nLastTimeStamp > 2)
                        {
                            // With whole-second stamps and the "> 2" test, status prints about
                            // every 3 seconds: a print at t=100 is followed by the next one at
                            // t=103.
                            nLastTimeStamp = GetTimeStamp();
                            if (!PCIE9310.PCIE9310_AO_GetStatus(hDevice, ref AOStatus))
                            {
                                Console.WriteLine("AO_GetStatus Error\n");
                                _getch();
                                break;
                            }
                            Console.WriteLine("nBufSampsPerChan={0}", AOStatus.nBufSampsPerChan.ToString());
                            Console.WriteLine("nSampsPerChanAcquired={0}", AOStatus.nSampsPerChanAcquired.ToString());
                            Console.WriteLine("nSoftUnderflowCnt={0}", AOStatus.nSoftUnderflowCnt.ToString());
                            Console.WriteLine("nHardUnderflowCnt={0}", AOStatus.nHardUnderflowCnt.ToString());
                            Console.WriteLine("nTransRate={0}", AOStatus.nTransRate.ToString());
                        }

                        // 写入电压波形数据
                        if (!PCIE9310.PCIE9310_AO_WriteBinary(hDevice, pWriteBuf, nSampsPerChan, ref nSampsPerChanWritten, ref nSoftBufSize, fTimeout))
                        {
                            // A write error breaks out of the loop, and the stop and release calls
                            // below still run.
                            Console.WriteLine("AO_WriteBinary Error...\n");
                            _getch();
                            break;
                        }
                    }
                }
            }

            // 停止AO转换
            if (!PCIE9310.PCIE9310_AO_StopTask(hDevice))
            {
                // Reached on every path after a successful init, even when the preload or the
                // start failed. An error here is reported but does not skip the later release
                // calls.
                Console.WriteLine("AO_StopTask Error\n");
                _getch();
            }

            // 释放AO任务
            if (!PCIE9310.PCIE9310_AO_ReleaseTask(hDevice))
            {
                Console.WriteLine("AO_ReleaseTask Error\n");
                _getch();
            }

            // 释放设备
            if (!PCIE9310.PCIE9310_DEV_Release(hDevice))
            {
                Console.WriteLine("DEV_Release Error\n");
                _getch();
            }
        }
    }
}
