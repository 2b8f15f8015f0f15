/*
 * Console test for a networked digital-output module, driven through the DAME3000N wrapper. Main
 * searches for a device, prints the IP, name and MAC that the search returns, opens a handle p
 * with that IP, and prints the version and network configuration read through p. It then loops:
 * the user enters a channel count and an output mode, and every channel from DAME3000N_DO_CHL_0 to
 * chn - 1 gets the same mode and the same settings. Pressing ESC ends the loop, which is the only
 * path that reaches ReleaseDevice. Every setup failure inside the loop returns from Main before
 * that point.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Threading;

namespace Sys
{
    /// <summary>
    /// Holds the msvcrt key-reading imports and runs the whole test flow from Main.
    /// </summary>
    class Program
    {
        //从键盘缓冲区读取一个字符
        [DllImport("msvcrt.dll")]
        public static extern int _getch();
        //判断键盘缓冲区是否有未处理的字符
        [DllImport("msvcrt.dll")]
        public static extern int _kbhit();


        /// <summary>
        /// Declared unsafe only so the network-info struct can be read through a raw sbyte pointer;
        /// every device call goes through P/Invoke wrappers on DAME3000N.
        /// </summary>
        static unsafe void Main(string[] args)
        {
            IntPtr p = new IntPtr();
            // The sizes 16, 15 and 20 are also the loop bounds used below to copy these buffers
            // into char arrays, so each size and its loop must change together.
            byte[] p_cIPAddr = new byte[16];
            byte[] p_cpDevName = new byte[15];
            byte[] p_cpMACAddr = new byte[20];
            // Num is passed by ref to the search and only Num > 0 is tested; Main reads just the
            // one set of address, name and MAC buffers.
            Int32 Num = 0;

            // Declared outside the loop so the chn from the last round is still available for the
            // final pulse-count call after ESC.
            Int32 chn, ModeSel;

            byte[] cpVSN = new byte[256];//版本信息
            // 5001 is the same value printed below as the UDP port.
            DAME3000N.DAME3000N_SearchDevice(p_cIPAddr, p_cpDevName, p_cpMACAddr, 5001, ref Num, 200, 500);
           
            //搜索到设备
            if (Num >0)
            {
                Console.WriteLine("检测到设备");
                

                //读取IP地址
                char[] c_cIPAddr = new char[16];//用来存放ip地址
                for (int i = 0; i < 16; i++)
                {
                    if(((Convert.ToChar(p_cIPAddr[i])>='0' && Convert.ToChar(p_cIPAddr[i])<='9') || Convert.ToChar(p_cIPAddr[i]) == '.') )
                    {
                        if( i!=0 && ((Convert.ToChar(p_cIPAddr[i-1])>='0' && Convert.ToChar(p_cIPAddr[i-1])<='9') || Convert.ToChar(p_cIPAddr[i-1]) == '.') || i==0)
                        {
                            c_cIPAddr[i] = Convert.ToChar(p_cIPAddr[i]);
                        }
                    }
                }

                



                //读取设备名称
                char[] c_cpDevName = new char[16];//用来存放设备名称
                // All 15 bytes are copied as they are, zero bytes included, so the printed name
                // can carry '\0' characters; index 15 is never written and stays '\0'.
                for (int i = 0; i < 15; i++)
                {
                    c_cpDevName[i] = Convert.ToChar(p_cpDevName[i]);
                }

                //读取MAC地址
                char[] c_cpMACAddr = new char[20];//用来存放MAC地址
                // Copied byte for byte like the name, so any zero padding ends up in the printed
                // string.
                for (int i = 0; i < 20; i++)
                {
                    c_cpMACAddr[i] = Convert.ToChar(p_cpMACAddr[i]);
                }

                Console.WriteLine("IP地址为：" + new string(c_cIPAddr));
                Console.WriteLine("UDP端口号为："+ 5001);
                Console.WriteLine("设备名称为：" + new string(c_cpDevName));
                Console.WriteLine("MAC地址为：" + new string(c_cpMACAddr));



                //建立网络I/O连接
                p = DAME3000N.DAME3000N_CreateDevice(c_cIPAddr, 502, 200, 500);
                
                //读取版本信息
                if (DAME3000N.DAME3000N_GetDeviceVersion(p, cpVSN) == 1)
                {
                    // Reached only when GetDeviceVersion returns 1; all 256 bytes are converted,
                    // so unused trailing bytes become '\0' characters in the printed text.
                    char[] c_cpVsn = new char[256];//用来存放版本信息
                    for (int i = 0; i < 256; i++)
                    {
                        c_cpVsn[i] = Convert.ToChar(cpVSN[i]);
                    }
                    Console.WriteLine("版本信息为：" + new string(c_cpVsn));
                }
                else
                {
                    Console.WriteLine("版本信息获取失败");
                }

                // A handle of -1 from CreateDevice means the connection failed; the version read
                // above has already been attempted with this handle before this test.
                if (p == new IntPtr(-1))
                {
                    Console.WriteLine("连接失败");
                    Thread.Sleep(1000);
                }
                else
                {
                    Console.WriteLine("连接成功");
                    Console.WriteLine();
                    Console.WriteLine("模块的网络配置为");


                    //读取模块网络配置信息
                    char[] IPAddr = new char[16];//用来存放ip地址
                    char[] NetMask = new char[16];//用来存放子网掩码
                    char[] Gateway = new char[16];//用来存放网关
                    char[] cpMACAddr = new char[20];//用来存放MAC地址
                    // GetNetworkConfig fills dev through ref, and pDev points at that same stack
                    // local, so reads through pDev see the filled values.
                    DAME3000N._DEVICE_NET_INFO dev = new DAME3000N._DEVICE_NET_INFO();
                    sbyte* pDev = (sbyte*)&dev;
                    DAME3000N.DAME3000N_GetNetworkConfig(p, ref dev);

                    //通过pDev[number]获取对应的参数
                    for (int z = 0; z < 16; z++)
                    {
                        // These offsets assume the struct begins with the IP in bytes 0 to 15, the
                        // mask in 16 to 31 and the gateway in 32 to 47; for example, Gateway[3]
                        // comes from byte 35. If the struct layout changes, these offsets must
                        // change with it.
                        IPAddr[z] = Convert.ToChar(pDev[z]);
                        NetMask[z] = Convert.ToChar(pDev[z+16]);
                        Gateway[z] = Convert.ToChar(pDev[z + 32]);
                    }
                    for (int n = 0; n < 20; n++)
                    {
                        // The MAC is taken from bytes 48 to 67, right after the gateway; the ports
                        // and mode below are read through named fields instead.
                        cpMACAddr[n] = Convert.ToChar(pDev[n + 48]);
                    }
                    
                    Console.WriteLine("IP地址为:{0}", new string(IPAddr));
                    Console.WriteLine("子网掩码为:{0}", new string(NetMask));
                    Console.WriteLine("网关为:{0}", new string(Gateway));
                    Console.WriteLine("MAC地址为:{0}", new string(cpMACAddr));
                    Console.WriteLine("TCP端口为" + dev.lTCPPort);
                    Console.WriteLine("HTTP端口为" + dev.lHTTPPort);
                    Console.WriteLine("UDP端口为" + dev.lUDPPort);
                    // Only 0 prints static mode; any other value is printed as DHCP.
                    if (dev.lMode == 0)
                        Console.WriteLine("连接模式为静态连接");
                    else
                        Console.WriteLine("连接模式为DHCP动态连接");


                    Console.WriteLine();
                    Console.WriteLine();
                    Console.WriteLine();
                    while (true)
                    {

                        Console.WriteLine("请输入开关量输出通道数");
                        // chn counts channels from channel 0, so every array below has chn
                        // elements and the last-channel argument is chn - 1; for example, 4 covers
                        // channels 0 to 3. Non-numeric text makes Convert.ToInt32 throw
                        // FormatException, and a negative count makes the array allocations throw
                        // OverflowException.
                        chn = Convert.ToInt32(Console.ReadLine());
                        Console.WriteLine("请设置DO的输出模式");
                        Console.WriteLine("1：直接输出模式");
                        Console.WriteLine("2：低到高延时输出");
                        Console.WriteLine("3：高到低延时输出");
                        Console.WriteLine("4.脉冲输出");
                        // Mode is reused: it is first sent as all zeros to reset every channel,
                        // then refilled with the chosen mode.
                        int[] Mode = new int[chn];

                        //将Mode中的值都置0
                        for (int i = 0; i < chn; i++)
                        {
                            Mode[i] = 0;
                        }
                        //先将全部通道的输出模式设置为0
                        DAME3000N.DAME3000N_DOSetMode(p, Mode, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1);



                        // The reset to mode 0 above runs before the choice is read. The choice is
                        // parsed as hexadecimal, so 1 to 9 read the same as in decimal, but "10"
                        // becomes 16.
                        ModeSel = Convert.ToInt32(Console.ReadLine(), 16);

                        for (int i = 0; i < chn; i++)
                        {
                            // The same mode goes to every channel; it is checked only by the
                            // branch chain below.
                            Mode[i] = ModeSel;
                        }

                        // Each branch sends Mode again through DOSetMode and treats any nonzero
                        // result as success; a zero result prints a failure, waits half a second
                        // and ends Main.
                        if (ModeSel == (int)eDO_OUTPUT_MODE.DIRECT_OUTPUT)//直接输出模式
                        {
                            if (DAME3000N.DAME3000N_DOSetMode(p, Mode, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1) != 0)
                            {


                                Console.WriteLine("请设置DO的输出值");
                                // Convert.ToByte accepts only 0 to 255 and throws
                                // OverflowException otherwise; the one value is copied to every
                                // channel.
                                byte DOValue = Convert.ToByte(Console.ReadLine());


                                byte[] Val = new byte[chn];




                                //将设置的输出值全部变成相同
                                for (int i = 0; i < chn; i++)
                                {
                                    Val[i] = DOValue;
                                }

                                // A nonzero result counts as success; zero ends Main after a
                                // half-second pause, without releasing the handle.
                                if (DAME3000N.DAME3000N_DOSetValue(p, Val, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1) != 0)
                                {
                                    Console.WriteLine("设置成功");
                                }
                                else
                                {
                                    Console.WriteLine("设置失败");
                                    Thread.Sleep(500);
                                    return;
                                }
                            }

                            else
                            {
                                Console.WriteLine("设置失败");
                                Thread.Sleep(500);
                                return;
                            }
                        }

                        else if (ModeSel == (int)eDO_OUTPUT_MODE.LOW_TO_HIGH_DELAY_OUTPUT)//低到高延时输出
                        {
                            if (DAME3000N.DAME3000N_DOSetMode(p, Mode, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1) != 0)
                            {
                                Console.WriteLine("请设置延迟输出的时间");
                                // One delay value is applied to every channel; as with the output
                                // value, out-of-range or non-numeric input throws from Convert.
                                uint Delay = Convert.ToUInt32(Console.ReadLine());


                                uint[] Time = new uint[chn];



                                //将延迟时间设置成相同值

                                for (int i = 0; i < chn; i++)
                                {
                                    Time[i] = Delay;
                                }

                                // The result of DOSetLowToHighTime is not checked, so the flow
                                // reaches the value prompt either way; the order is mode, then
                                // delay, then value.
                                DAME3000N.DAME3000N_DOSetLowToHighTime(p, Time, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1);




                                Console.WriteLine("请设置DO的输出值");
                                byte DOValue = Convert.ToByte(Console.ReadLine());


                                byte[] Val = new byte[chn];




                                //将设置的输出值全部变成相同
                                for (int i = 0; i < chn; i++)
                                {
                                    Val[i] = DOValue;
                                }

                                if (DAME3000N.DAME3000N_DOSetValue(p, Val, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1) != 0)
                                {
                                    Console.WriteLine("设置成功");
                                }
                                else
                                {
                                    Console.WriteLine("设置失败");
                                    Thread.Sleep(500);
                                    return;
                                }
                            }
                            else
                            {
                                Console.WriteLine("设置失败");
                                Thread.Sleep(500);
                                return;
                            }
                        }
                        else if (ModeSel == (int)eDO_OUTPUT_MODE.HIGH_TO_LOW_DELAY_OUTPUT)
                        {
                            if (DAME3000N.DAME3000N_DOSetMode(p, Mode, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1) != 0)
                            {
                                for (int i = 0; i < chn; i++)
                                {
                                    // Before any delay is set, DOSetValue_Line is called once per
                                    // channel with 1 and the channel index i; the results of these
                                    // calls are ignored.
                                    DAME3000N.DAME3000N_DOSetValue_Line(p, 1, i);
                                }



                                Console.WriteLine("请设置延迟输出的时间");
                                uint Delay = Convert.ToUInt32(Console.ReadLine());


                                uint[] Time = new uint[chn];



                                //将延迟时间设置成相同值

                                for (int i = 0; i < chn; i++)
                                {
                                    Time[i] = Delay;
                                }

                                // As in the low-to-high branch, the result of DOSetHighToLowTime
                                // is not checked before the output value is asked for.
                                DAME3000N.DAME3000N_DOSetHighToLowTime(p, Time, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1);



                                Console.WriteLine("请设置DO的输出值");
                                byte DOValue = Convert.ToByte(Console.ReadLine());


                                byte[] Val = new byte[chn];




                                //将设置的输出值全部变成相同
                                for (int i = 0; i < chn; i++)
                                {
                                    Val[i] = DOValue;
                                }


                                if (DAME3000N.DAME3000N_DOSetValue(p, Val, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1) != 0)
                                {
                                    Console.WriteLine("设置成功");
                                }
                                else
                                {
                                    Console.WriteLine("设置失败");
                                    Thread.Sleep(500);
                                    return;
                                }
                            }
                            else
                            {
                                Console.WriteLine("设置失败");
                                Thread.Sleep(500);
                                return;
                            }
                        }

                        else if (ModeSel == (int)eDO_OUTPUT_MODE.LOW_OUTPUT_PULSE || ModeSel == (int)eDO_OUTPUT_MODE.HIGH_OUTPUT_PULSE)//脉冲输出
                        {
                            // Two enum values lead here, and both get the same width and count
                            // setup.
                            if (DAME3000N.DAME3000N_DOSetMode(p, Mode, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1) != 0)
                            {
                                // Inver_width carries the low-level width and Posi_width the
                                // high-level width, matching the two prompts; one pair of values
                                // is applied to every channel.
                                uint[] Inver_width = new uint[chn];
                                uint[] Posi_width = new uint[chn];
                                Console.WriteLine("请输入脉冲输出低电平宽度");
                                uint valueLow = Convert.ToUInt32(Console.ReadLine());

                                Console.WriteLine("请输入脉冲输出高电平宽度");
                                uint valueHigh = Convert.ToUInt32(Console.ReadLine());
                                //设置方波输出模式长度
                                for (int i = 0; i < chn; i++)
                                {
                                    Inver_width[i] = valueLow;
                                    Posi_width[i] = valueHigh;
                                }
                                // A zero result from DOSetPulseWidth ends Main at once, with no
                                // message or pause.
                                if (DAME3000N.DAME3000N_DOSetPulseWidth(p, Inver_width, Posi_width, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1) == 0)
                                {
                                    return;
                                }
                                else
                                {
                                    // Once the widths are accepted, every channel's pulse output
                                    // count is set to 0; the result of that call is not checked.
                                    uint[] count = new uint[chn];
                                    for (int i = 0; i < chn; i++)
                                    {
                                        count[i] = 0;
                                    }
                                    DAME3000N.DAME3000N_DOSetPulseOutputCount(p, count, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1);
                                }
                            }
                            else
                            {
                                Console.WriteLine("设置失败");
                                Thread.Sleep(500);
                                return;
                            }
                        }
                        else
                        {
                            // Any ModeSel that matches none of the enum values above ends Main
                            // here.
                            Console.WriteLine("设置失败");
                            Thread.Sleep(500);
                            return;
                        }

                        Console.WriteLine("按任意键继续测试DO功能，按ESC键退出。");

                        // _getch reads one key without waiting for Enter; 27 is ESC, which leaves
                        // the loop.
                        if (_getch() == 27)
                        {
                            break;
                        }
                        else
                        {
                            { 
                                // Any other key sets every channel's pulse count to 1, whichever
                                // mode was chosen this round, and then the loop prompts again.
                                uint[] count = new uint[chn];
                                for (int i = 0; i < chn; i++)
                                {
                                    count[i] = 1;
                                }
                                DAME3000N.DAME3000N_DOSetPulseOutputCount(p, count, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1);
                            }
                        }
                    }
                    // After ESC, a count of 1 is sent once more for channels 0 to chn - 1, using
                    // chn from the last round, and only then is the handle released.
                    uint[] umCount = new uint[chn];
                    for (int i = 0; i < chn; i++)
                    {
                        umCount[i] = 1;
                    }
                    DAME3000N.DAME3000N_DOSetPulseOutputCount(p, umCount, eDAME3000N_PROPERTY.DAME3000N_DO_CHL_0, chn - 1);
                    // This is the last call made with p in Main.
                    DAME3000N.DAME3000N_ReleaseDevice(p);
                }
            }
            else
            {
                // Reached when the search reports a Num of zero or less.
                Console.WriteLine("未检测到设备");
                Thread.Sleep(1000);
            }
        }
    }
}
