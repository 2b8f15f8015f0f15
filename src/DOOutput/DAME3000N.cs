/*
 * Declares the P/Invoke surface for a networked digital-output module. DAME3000N_CreateDevice
 * yields an IntPtr handle that every later call except DAME3000N_SearchDevice takes, until
 * DAME3000N_ReleaseDevice is given it. The output mode, delay and pulse settings go through range
 * calls that take parallel per-channel arrays.
 */
using System;
using System.Runtime.InteropServices;

namespace Sys
{
    //通道号
    public enum eDAME3000N_PROPERTY
    {
        /// <summary>
        /// Channel 0 is the only named member, so a range call's first channel is 0 unless another
        /// number is cast in, while the last channel is a plain int.
        /// </summary>
        DAME3000N_DO_CHL_0 = 0
    }

    //DO输出模式, the module's DAME3000N_DOMODE_* codes
    public enum eDO_OUTPUT_MODE
    {
        /// <summary>
        /// Codes start at 1, so default(eDO_OUTPUT_MODE), which is 0, names no mode; DOSetMode
        /// takes int[], so each value must be cast to int.
        /// </summary>
        DIRECT_OUTPUT = 1,
        LOW_TO_HIGH_DELAY_OUTPUT = 2,
        HIGH_TO_LOW_DELAY_OUTPUT = 3,
        LOW_OUTPUT_PULSE = 4,
        HIGH_OUTPUT_PULSE = 5
    }

    /// <summary>
    /// Binds the DAME3000N_32.dll exports that Program.cs calls. Each range call takes the first
    /// and last channel and returns nonzero on success.
    /// </summary>
    public class DAME3000N
    {
        /// <summary>
        /// Every DllImport below names this constant, so the library file name is set in one place.
        /// </summary>
        const string Dll = "DAME3000N_32.dll";

        //设备配置信息, 116 bytes
        [StructLayout(LayoutKind.Sequential)]
        public unsafe struct _DEVICE_NET_INFO
        {
            /// <summary>
            /// Sequential layout with inline fixed buffers gives 16+16+16+20 = 68 bytes of text,
            /// four 4-byte ints ending at 84, and a 32-byte name, 116 in all. The ints start at
            /// offset 68, a multiple of 4, so no padding falls in; resizing or reordering any field
            /// shifts all later ones.
            /// </summary>
            public fixed byte szIP[16];
            public fixed byte SubnetMask[16];
            public fixed byte Gateway[16];
            public fixed byte MAC[20];
            public int lTCPPort;
            public int lHTTPPort;
            public int lUDPPort;
            public int lMode;
            public fixed byte chDevName[32];
        }

        //搜索设备
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_SearchDevice([Out] byte[] szIP, [Out] byte[] szDevName, [Out] byte[] szMAC, int lUDPPort, ref int lCount, int lSendTimeout, int lRcvTimeout);
        //创建设备
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern IntPtr DAME3000N_CreateDevice(char[] szIP, int lPort, int lSendTimeout, int lRcvTimeout);
        //释放设备
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_ReleaseDevice(IntPtr hDevice);
        //获取设备版本信息
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_GetDeviceVersion(IntPtr hDevice, [Out] byte[] szVersion);
        //获取设备的IP/MAC/子网掩码等信息
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_GetNetworkConfig(IntPtr hDevice, ref _DEVICE_NET_INFO pNetInfo);
        //DO功能函数
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_DOSetMode(IntPtr hDevice, int[] Mode, eDAME3000N_PROPERTY lFirstChannel, int lLastChannel);
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_DOSetValue(IntPtr hDevice, byte[] byDOSts, eDAME3000N_PROPERTY lFirstChannel, int lLastChannel);
        /// <summary>
        /// Sets one channel, with the state as an int rather than a byte array.
        /// </summary>
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_DOSetValue_Line(IntPtr hDevice, int bDOSts, int lChannel);
        /// <summary>
        /// Delay times are uint, so negative values cannot be passed.
        /// </summary>
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_DOSetLowToHighTime(IntPtr hDevice, uint[] DelayTime, eDAME3000N_PROPERTY lFirstChannel, int lLastChannel);
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_DOSetHighToLowTime(IntPtr hDevice, uint[] DelayTime, eDAME3000N_PROPERTY lFirstChannel, int lLastChannel);
        /// <summary>
        /// Low and high widths come as two separate arrays.
        /// </summary>
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_DOSetPulseWidth(IntPtr hDevice, uint[] lLowWidth, uint[] lHighWidth, eDAME3000N_PROPERTY lFirstChannel, int lLastChannel);
        [DllImport(Dll, CharSet = CharSet.Ansi)]
        public static extern int DAME3000N_DOSetPulseOutputCount(IntPtr hDevice, uint[] PuOutPutNum, eDAME3000N_PROPERTY lFirstChannel, int lLastChannel);
    }
}
