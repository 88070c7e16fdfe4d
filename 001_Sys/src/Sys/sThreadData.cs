/*
 * Runs a polling loop on a separate thread that receives messages from AGPRS1081 modules and
 * answers or prints each one. ReadDataThread starts Timer, which reads and writes the static
 * Program.ThreadData, Program.chIPAddr and the Program.sData and Program.byData buffers instead of
 * using its parameter. Each positive result from AGPRS1081_ReceiveDataCSharp is handed to SRFun.
 * SRFun switches on the mode that the receive call wrote, replies to connect and heartbeat
 * requests, and prints analog and digital values. When the loop ends, whether by ESC or by bRun
 * being cleared, Timer deletes all clients and releases the handle, so the handle must not be used
 * afterwards.
 */
namespace Sys
{
    class sThreadData
    {
        /// <summary>
        /// Returns 1 right away without waiting for the thread to finish. A new Thread is a
        /// foreground thread by default, so it keeps the process alive until Timer returns.
        /// </summary>
        public uint ReadDataThread(ref AGPRS1081.THREAD_DATA pData)
        {
            System.Threading.Thread thread = new System.Threading.Thread(new System.Threading.ThreadStart(Timer));
            thread.Start();

            return 1;
        }

        public void Timer()
        {
            int iState = 0;

            // bRun is read again on each pass, so another thread can stop the loop by clearing
            // Program.ThreadData.bRun.
            while (Program.ThreadData.bRun)
            {
                // Program._getch is called only when Program._kbhit reports a nonzero value, so
                // the key is read only when one is waiting.
                if (System.Convert.ToBoolean(Program._kbhit()))
                {
                    // 当用户按下ESC按键，退程序，否则继续。
                    if (27 == Program._getch())
                    {
                        // Leaving the loop here still runs the cleanup calls below, the same as
                        // when bRun becomes false.
                        break;
                    }
                }

                // The native call writes the received mode straight into the shared struct through
                // ref, and it fills sData with floats and byData with bytes for the channel range.
                iState = AGPRS1081.AGPRS1081_ReceiveDataCSharp(Program.ThreadData.hDevice, Program.chIPAddr, ref Program.ThreadData.dtuClientInfo.lMode, Program.sData, Program.byData, Program.ThreadData.dtuClientInfo.lFirstChannel, Program.ThreadData.dtuClientInfo.lLastChannel);


                // Zero or negative results are not dispatched, and the loop polls again straight
                // away.
                if (iState > 0)
                {
                    // The static struct is passed by ref, so the client handle and online flag
                    // that SRFun sets are stored in Program.ThreadData itself.
                    SRFun(ref Program.ThreadData);

                }
            }

            // Clients are deleted first and then the handle is released, both through the same
            // hDevice.
            AGPRS1081.AGPRS1081_ClientDeleteAll(Program.ThreadData.hDevice);
            AGPRS1081.AGPRS1081_ReleaseServer(Program.ThreadData.hDevice);

        }

        /// <summary>
        /// Returns true only when a connect request has been answered and the serial number has
        /// been read; every other mode, and any failure, returns false.
        /// </summary>
        public unsafe bool SRFun(ref AGPRS1081.THREAD_DATA pData) //收发函数体
        {
            bool bRet = false;
            int iRet = 0;
            string str;
            // The digital buffers hold 8 entries, so the READ_DI and READ_DO cases need a channel
            // count of 8 or fewer.
            byte[] dos = new byte[8];
            byte[] dis = new byte[8];

            float[] das = new float[2];

            // A capacity of 50 characters sets the buffer size that the native calls fill with the
            // IP address and the serial number.
            System.Text.StringBuilder chTemp = new System.Text.StringBuilder(50);
            System.Text.StringBuilder chTempIMEI = new System.Text.StringBuilder(50);

            // Inclusive count, for example first 2 and last 5 give 4 channels.
            int ChN = pData.dtuClientInfo.lLastChannel - pData.dtuClientInfo.lFirstChannel + 1;


            System.Console.WriteLine("\n");

            switch (pData.dtuClientInfo.lMode)
            {
                case AGPRS1081.AGPRS1081_CONNECT_REQUEST:	// 连接请求(和Ai1081进行同步).
                    {
                        // Replies with mode CONNECT_ALLOW, a null data pointer and the same
                        // channel range.
                        iRet = AGPRS1081.AGPRS1081_SendDataEx(pData.hDevice, Program.chIPAddr, AGPRS1081.AGPRS1081_CONNECT_ALLOW, null, pData.dtuClientInfo.lFirstChannel, pData.dtuClientInfo.lLastChannel);	//应答请求
                        if (iRet <= 0)
                            System.Console.WriteLine("连接请求失败...\n");
                        else
                        {
                            // 取得通道信息和串号。

                            pData.dtuClientInfo.hClientDevcie = AGPRS1081.AGPRS1081_GetNewClient(pData.hDevice, chTemp);
                            // chTemp, which GetNewClient has just filled with the client IP,
                            // selects the client whose serial number is read; only -1 counts as
                            // failure.
                            if (AGPRS1081.AGPRS1081_ReadClientIMEI(pData.hDevice, chTemp, chTempIMEI) == -1)
                                System.Console.WriteLine("读取客户端串号失败...\n");
                            else
                            {
                                pData.bClientOnline = true;

                                System.Console.WriteLine("串号{0}", chTempIMEI);

                                bRet = true;
                            }

                        }

                    }
                    break;
                case AGPRS1081.AGPRS1081_HEART_REQUEST: // 心跳
                    {
                        iRet = AGPRS1081.AGPRS1081_SendDataEx(pData.hDevice, Program.chIPAddr, AGPRS1081.AGPRS1081_HEART_ALLOW, null, pData.dtuClientInfo.lFirstChannel, pData.dtuClientInfo.lLastChannel);	//应答心跳请求
                        if (iRet <= 0)
                            System.Console.WriteLine("心跳发送失败...\n");
                    }
                    break;
                case AGPRS1081.AGPRS1081_READ_AD: // 模拟量通道数组
                    {
                        // Prints the first ChN floats of sData, which receive calls fill starting
                        // at index 0, whatever the first channel number is.
                        for (int i = 0; i < ChN; i++)
                        {
                            // The custom format gives negative values their own pattern with a
                            // minus sign. For example, -1.234 is shown as -1.23.
                            str = Program.sData[i].ToString("0.00;-0.00;0.00");
                            System.Console.WriteLine("CH{0}={1}", (int)i, str);
                        }
                        System.Console.WriteLine("\nPlease Input:");
                    }
                    break;
                case AGPRS1081.AGPRS1081_READ_DI:	//	数字量输入值(byte byData[])
                    {
                        for (int i = 0; i < ChN; i++)
                        {
                            dis[i] = Program.byData[i];
                            System.Console.WriteLine("DI{0} = {1}", i, dis[i]);
                        }
                        System.Console.WriteLine("\nPlease Input:");
                    }
                    break;
                case AGPRS1081.AGPRS1081_READ_DO:	//	数字量输出值(byte byData[])
                    {
                        for (int i = 0; i < ChN; i++)
                        {
                            dos[i] = Program.byData[i];
                            System.Console.WriteLine("DO{0} = {1}", i, dos[i]);
                        }
                        System.Console.WriteLine("\nPlease Input:");
                    }
                    break;

                case AGPRS1081.AGPRS1081_READ_DA:	//	读取模拟量输出数值
                    {
                        // Always prints two analog output values, whatever the channel range is.
                        for (int i = 0; i < 2; i++)
                        {
                            das[i] = Program.sData[i];
                            System.Console.WriteLine("DA{0} = {1}", i, das[i]);
                        }
                        System.Console.WriteLine("\nPlease Input:");
                    }
                    break;

                // Only prints a notice; bClientOnline and the client handle are left as they are.
                case AGPRS1081.AGPRS1081_CLIENT_CLOSE:	//	客户端关闭通讯请求
                    {
                        System.Console.WriteLine("有客户端退出，请等待新的客户端连接...\n");
                        System.Console.WriteLine("\n Please Input:");
                    }
                    break;


                // Modes with no case here, such as the write acknowledgements 7, 8 and 10, are
                // ignored.
                default:
                    break;
            }

            return bRet;
        }

    }


}
