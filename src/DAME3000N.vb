' Declares the constants, the network-configuration structure and the native-function signatures a
' VB.NET program uses to drive a networked I/O module through one native DLL. A caller first gets
' an Integer handle from DAME3000N_CreateDevice and passes it as hDevice to each later analog,
' digital, network, watchdog, serial and Modbus-style call; DAME3000N_ReleaseDevice ends the
' session. Every function except DAME3000N_CreateDevice returns a Boolean success flag, and
' DAME3000N_GetLastErrorCode fetches a status code for the same handle after a failure. The range,
' mode and status constants supply and interpret the Integer and Byte mode arguments.
' DAME3000N_AIGetBrokenLotusSts is declared twice with different parameter lists, so the compiler
' picks the entry by argument count and types.
Imports System

Namespace Sys
''' <summary>
''' A Module makes every constant, the structure and each Declare shared, so code that imports the
''' Sys namespace uses them by bare name; no state is kept here, and all per-device state sits
''' behind the hDevice handle inside the native library.
''' </summary>
Module DAME3000N
#Region "宏定义"
#Region "DAME3000"
    '/*3000支持量程选择类-电压*/
    Public Const DAME3000_VOLT_N15_P15 As Integer = 1
    ''' <summary>
    ''' The AO range comment further down maps codes 1 to 5 to ±15, ±50, ±100, ±150 and ±500 V, so
    ''' DAME3000N_AOSetRange takes these same numbers as lRange.
    ''' </summary>
    Public Const DAME3000_VOLT_N50_P50 As Integer = 2
    Public Const DAME3000_VOLT_N100_P100 As Integer = 3
    Public Const DAME3000_VOLT_N150_P150 As Integer = 4
    Public Const DAME3000_VOLT_N500_P500 As Integer = 5

    ''' <summary>
    ''' Codes 6 to 9 do not sort by span: 6 is ±1 V, 8 is ±5 V and 7 is ±25 V, so compare or order
    ''' ranges by looking them up, never by their numeric codes.
    ''' </summary>
    Public Const DAME3000_VOLT_N1_P1 As Integer = 6
    Public Const DAME3000_VOLT_N25_P25 As Integer = 7
    Public Const DAME3000_VOLT_N5_P5 As Integer = 8
    Public Const DAME3000_VOLT_N10_P10 As Integer = 9

    ''' <summary>
    ''' The unipolar voltage codes restart at 13 because 10 to 12 belong to the current codes below;
    ''' every range, RTD and thermocouple constant in this region has a distinct value, so one
    ''' Integer can name both the signal kind and its span.
    ''' </summary>
    Public Const DAME3000_VOLT_N0_P5 As Integer = 13
    Public Const DAME3000_VOLT_N0_P10 As Integer = 14
    Public Const DAME3000_VOLT_N0_P25 As Integer = 15
    '/*DAME3000 N系列支持量程选择类-电压*/
    Public Const DAME3000N_VOLT_P1_P5 As Integer = &H82

    '/*3000支持量程选择类-电流*/
    Public Const DAME3000_CUR_N0_P10 As Integer = &H0

    ''' <summary>
    ''' &amp;HA is 10, the current code the AO range comment lists for ±20 mA; &amp;HB and &amp;HC
    ''' (11 and 12) fill the rest of the gap between the two voltage sets.
    ''' </summary>
    Public Const DAME3000_CUR_N20_P20 As Integer = &HA
    Public Const DAME3000_CUR_N0_P20 As Integer = &HB
    Public Const DAME3000_CUR_N4_P20 As Integer = &HC
    '/*DAME3000 N系列支持量程选择类-电流*/
    Public Const DAME3000N_CUR_N0_P22 As Integer = &H80

    '/*RTD-电阻 3000 V3.0*/
    Public Const DAME3000_RTD_CU50 As Integer = &H40
    ''' <summary>
    ''' CU50 and CU100 open the &amp;H40 block, which continues without gaps through Ni1000 at
    ''' &amp;H47.
    ''' </summary>
    Public Const DAME3000_RTD_CU100 As Integer = &H41

    ''' <summary>
    ''' The five PT100 385 codes, &amp;H20 to &amp;H24, differ only in temperature span.
    ''' </summary>
    Public Const DAME3000_RTD_PT100_385_N200_P850 As Integer = &H20
    Public Const DAME3000_RTD_PT100_385_N100_P100 As Integer = &H21
    Public Const DAME3000_RTD_PT100_385_N0_P100 As Integer = &H22
    Public Const DAME3000_RTD_PT100_385_N0_P200 As Integer = &H23
    Public Const DAME3000_RTD_PT100_385_N0_P600 As Integer = &H24

    ''' <summary>
    ''' The 3916 block repeats the 385 spans in the same order, so for a given span the 3916 code is
    ''' the 385 code plus 5: &amp;H20 (−200 to 850) pairs with &amp;H25, and &amp;H24 (0 to 600)
    ''' pairs with &amp;H29.
    ''' </summary>
    Public Const DAME3000_RTD_PT100_3916_N200_P850 As Integer = &H25
    Public Const DAME3000_RTD_PT100_3916_N100_P100 As Integer = &H26
    Public Const DAME3000_RTD_PT100_3916_N0_P100 As Integer = &H27
    Public Const DAME3000_RTD_PT100_3916_N0_P200 As Integer = &H28
    Public Const DAME3000_RTD_PT100_3916_N0_P600 As Integer = &H29

    ''' <summary>
    ''' PT1000 stands alone at &amp;H30, between the PT100 blocks and the &amp;H40 block; a new code
    ''' placed near it must avoid &amp;H20 to &amp;H29 and &amp;H40 to &amp;H47.
    ''' </summary>
    Public Const DAME3000_RTD_PT1000 As Integer = &H30
    Public Const DAME3000_RTD_BA1 As Integer = &H42
    Public Const DAME3000_RTD_BA2 As Integer = &H43
    Public Const DAME3000_RTD_G53 As Integer = &H44
    Public Const DAME3000_RTD_Ni50 As Integer = &H45
    Public Const DAME3000_RTD_Ni508 As Integer = &H46
    ''' <summary>
    ''' Ni1000 is &amp;H47, the last code of the &amp;H40 block; the next free value in that block
    ''' is &amp;H48.
    ''' </summary>
    Public Const DAME3000_RTD_Ni1000 As Integer = &H47

    '/*3000 支持量程选类-热电偶*/
    Public Const DAME3000_THERMOCOUPLE_J As Integer = &H10
    ''' <summary>
    ''' Thermocouple types fill &amp;H10 to &amp;H18 without gaps, nine codes below the PT100 block
    ''' at &amp;H20, so they never collide with the voltage, current or RTD codes.
    ''' </summary>
    Public Const DAME3000_THERMOCOUPLE_K As Integer = &H11
    Public Const DAME3000_THERMOCOUPLE_T As Integer = &H12
    Public Const DAME3000_THERMOCOUPLE_E As Integer = &H13
    Public Const DAME3000_THERMOCOUPLE_R As Integer = &H14
    Public Const DAME3000_THERMOCOUPLE_S As Integer = &H15
    Public Const DAME3000_THERMOCOUPLE_B As Integer = &H16
    Public Const DAME3000_THERMOCOUPLE_N As Integer = &H17
    Public Const DAME3000_THERMOCOUPLE_C As Integer = &H18

    '/*DAME3000_DO 输出类型*/
    Public Const DAME3000_OUTPUT_TYPE_DIGIT As Integer = &H0
    ''' <summary>
    ''' The DO output-type codes are 0 and 1, choosing between plain digital output and pulse
    ''' output.
    ''' </summary>
    Public Const DAME3000_OUTPUT_TYPE_PULSE As Integer = &H1

    '/*DAME3000_DI 模式*/
    Public Const DAME3000_DI_MODE_CNT_RISING As Integer = &H1
    ''' <summary>
    ''' The falling-edge code is 0 and the rising-edge code is 1, the reverse of the order in which
    ''' the two lines are listed.
    ''' </summary>
    Public Const DAME3000_DI_MODE_CNT_FALLING As Integer = &H0

    '/*DAME3000N_DO 源状态*/
    Public Const DAME3000N_DO_SOURCE_STATUS_FAILED As Integer = &H0
    ''' <summary>
    ''' Compare the lSourceSts that DAME3000N_DOGetSourceStatus returns against these names instead
    ''' of bare literals.
    ''' </summary>
    Public Const DAME3000N_DO_SOURCE_STATUS_NORMAL As Integer = &H1

    '/*DI模式状态值宏定义*/
    Public Const DAME3000N_DIMODE_DI As Integer = &H1
    ''' <summary>
    ''' DI modes run from 1 to 5 with no zero entry; DAME3000N_DISetMode and DAME3000N_DIGetMode
    ''' exchange them through a ByRef Integer together with a first/last channel pair.
    ''' </summary>
    Public Const DAME3000N_DIMODE_LATCH_LOWTOHIGH As Integer = &H2
    Public Const DAME3000N_DIMODE_LATCH_HIGHTOLOW As Integer = &H3
    Public Const DAME3000N_DIMODE_CNT As Integer = &H4
    Public Const DAME3000N_DIMODE_FREQ As Integer = &H5

    '/*DO模式状态值宏定义*/
    Public Const DAME3000N_DOMODE_DO As Integer = &H1
    ''' <summary>
    ''' DO modes 1 to 4 reuse the numbers of the first four DI modes but form a separate set, used
    ''' with DAME3000N_DOSetMode and DAME3000N_DOGetMode.
    ''' </summary>
    Public Const DAME3000N_DOMODE_LOWTOHIGH As Integer = &H2
    Public Const DAME3000N_DOMODE_HIGHTOLOW As Integer = &H3
    Public Const DAME3000N_DOMODE_PULSE As Integer = &H4
#End Region

#End Region

#Region "结构定义"
#Region "DAME3000"
    '/*设备配置信息*/
    Structure DEVICE_NET_INFO
        '/*IP字符串*/
        Dim szIP0 As Byte
        ''' <summary>
        ''' Each fixed-size text field is spelled out as single Byte members because an array field
        ''' in a plain structure would be a reference, not inline bytes; with the default sequential
        ''' layout the sixteen IP bytes sit at offsets 0 to 15.
        ''' </summary>
        Dim szIP1 As Byte
        Dim szIP2 As Byte
        Dim szIP3 As Byte
        Dim szIP4 As Byte
        Dim szIP5 As Byte
        Dim szIP6 As Byte
        Dim szIP7 As Byte
        Dim szIP8 As Byte
        Dim szIP9 As Byte
        Dim szIP10 As Byte
        Dim szIP11 As Byte
        Dim szIP12 As Byte
        Dim szIP13 As Byte
        Dim szIP14 As Byte
        ''' <summary>
        ''' With no indexer over these fields, text is stored by assigning each byte field by name,
        ''' starting at szIP0.
        ''' </summary>
        Dim szIP15 As Byte

        '/*子网掩码*/
        Dim SubnetMask0 As Byte
        ''' <summary>
        ''' The subnet-mask bytes follow directly, at offsets 16 to 31.
        ''' </summary>
        Dim SubnetMask1 As Byte
        Dim SubnetMask2 As Byte
        Dim SubnetMask3 As Byte
        Dim SubnetMask4 As Byte
        Dim SubnetMask5 As Byte
        Dim SubnetMask6 As Byte
        Dim SubnetMask7 As Byte
        Dim SubnetMask8 As Byte
        Dim SubnetMask9 As Byte
        Dim SubnetMask10 As Byte
        Dim SubnetMask11 As Byte
        Dim SubnetMask12 As Byte
        Dim SubnetMask13 As Byte
        Dim SubnetMask14 As Byte
        Dim SubnetMask15 As Byte

        '/*网关*/
        Dim Gateway0 As Byte
        ''' <summary>
        ''' The gateway bytes sit at offsets 32 to 47.
        ''' </summary>
        Dim Gateway1 As Byte
        Dim Gateway2 As Byte
        Dim Gateway3 As Byte
        Dim Gateway4 As Byte
        Dim Gateway5 As Byte
        Dim Gateway6 As Byte
        Dim Gateway7 As Byte
        Dim Gateway8 As Byte
        Dim Gateway9 As Byte
        Dim Gateway10 As Byte
        Dim Gateway11 As Byte
        Dim Gateway12 As Byte
        Dim Gateway13 As Byte
        Dim Gateway14 As Byte
        Dim Gateway15 As Byte

        '/*存放MAC地址缓冲*/
        Dim MAC0 As Byte        '[20]
        ''' <summary>
        ''' The MAC buffer is twenty bytes at offsets 48 to 67; 68 is a multiple of 4, so the
        ''' Integer port and mode fields that follow need no padding.
        ''' </summary>
        Dim MAC1 As Byte        '[20]
        Dim MAC2 As Byte        '[20]
        Dim MAC3 As Byte        '[20]
        Dim MAC4 As Byte        '[20]
        Dim MAC5 As Byte        '[20]
        Dim MAC6 As Byte        '[20]
        Dim MAC7 As Byte        '[20]
        Dim MAC8 As Byte        '[20]
        Dim MAC9 As Byte        '[20]
        Dim MAC10 As Byte       '[20]
        Dim MAC11 As Byte       '[20]
        Dim MAC12 As Byte       '[20]
        Dim MAC13 As Byte       '[20]
        Dim MAC14 As Byte       '[20]
        Dim MAC15 As Byte       '[20]
        Dim MAC16 As Byte       '[20]
        Dim MAC17 As Byte       '[20]
        Dim MAC18 As Byte       '[20]
        Dim MAC19 As Byte       '[20]

        '/*TCP的端口*/
        Dim lTCPPort As Integer
        '/*HTTP的端口*/
        Dim lHTTPPort As Integer
        '/*UDP的端口*/
        Dim lUDPPort As Integer
        '/*DHCP与静态IP,即自动与手动*/
        Dim lMode As Integer
        '/*MAC地址名称*/
        Dim chDevName0 As Byte        '[MAC_NAME_SIZE]; 
        ''' <summary>
        ''' The four Integer fields fill offsets 68 to 83, so the 32 name bytes run from 84 to 115
        ''' and the whole structure is 116 bytes, the size that DAME3000N_GetNetworkConfig and
        ''' DAME3000N_SetNetworkConfig read and write by reference.
        ''' </summary>
        Dim chDevName1 As Byte        '[MAC_NAME_SIZE]; 
        Dim chDevName2 As Byte        '[MAC_NAME_SIZE]; 
        Dim chDevName3 As Byte        '[MAC_NAME_SIZE]; 
        Dim chDevName4 As Byte        '[MAC_NAME_SIZE]; 
        Dim chDevName5 As Byte        '[MAC_NAME_SIZE]; 
        Dim chDevName6 As Byte        '[MAC_NAME_SIZE]; 
        Dim chDevName7 As Byte        '[MAC_NAME_SIZE]; 
        Dim chDevName8 As Byte        '[MAC_NAME_SIZE]; 
        Dim chDevName9 As Byte        '[MAC_NAME_SIZE]; 
        Dim chDevName10 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName11 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName12 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName13 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName14 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName15 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName16 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName17 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName18 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName19 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName20 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName21 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName22 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName23 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName24 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName25 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName26 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName27 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName28 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName29 As Byte       '[MAC_NAME_SIZE]; 
        Dim chDevName30 As Byte       '[MAC_NAME_SIZE]; 
        ''' <summary>
        ''' chDevName31 is the last byte; adding, removing or reordering any field here shifts every
        ''' later offset and changes the layout that the native calls receive.
        ''' </summary>
        Dim chDevName31 As Byte       '[MAC_NAME_SIZE]; 
    End Structure

#End Region
#End Region

#Region "函数定义"

#Region "DAME3000N"
    ''' <summary>
    ''' Opens a session to the device at szIP and lPort with the given send and receive timeouts,
    ''' and returns the Integer handle that every other call takes as hDevice. A Declare with no
    ''' charset modifier marshals szIP as an ANSI null-terminated string. Pair each successful call
    ''' with DAME3000N_ReleaseDevice.
    ''' </summary>
    Public Declare Function DAME3000N_CreateDevice Lib "DAME3000N_32.dll" (ByVal szIP As String, ByVal lPort As Integer, ByVal lSendTimeout As Integer, ByVal lRcvTimeout As Integer) As Integer
    '/*释放设备*/
    Public Declare Function DAME3000N_ReleaseDevice Lib "DAME3000N_32.dll" (ByVal hDevice As Integer) As Boolean
    '/*获取设备版本信息*/
    Public Declare Function DAME3000N_GetDeviceVersion Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef szVersion As Byte) As Boolean
    '/*获取设备的IP/MAC/子网掩码等信息*/
    Public Declare Function DAME3000N_GetNetworkConfig Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef pNetInfo As DEVICE_NET_INFO) As Boolean
    '/*设置设备的IP/MAC/子网掩码等信息*/
    Public Declare Function DAME3000N_SetNetworkConfig Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef NetInfo As DEVICE_NET_INFO) As Boolean
    '/*设置多个设备循环使用主机中不同IP向同一设备发送指令，记录方便，主机当前IP*/
    Public Declare Function DAME3000_SaveIPAddress Lib "DAME3000N_32.dll" (ByVal szIP As String) As Boolean
    '/*获取主机当前IP*/
    Public Declare Function DAME3000_LoadIPAddress Lib "DAME3000N_32.dll" (ByVal szIP As String) As Boolean

    '/*设备重启*/
    Public Declare Function DAME3000N_DeviceRestart Lib "DAME3000N_32.dll" (ByVal hDevice As Integer) As Boolean
    '/*恢复出厂设置(初始化)*/
    Public Declare Function DAME3000N_DeviceFacDefault Lib "DAME3000N_32.dll" (ByVal hDevice As Integer) As Boolean
    '/*获取最后一次错误信息*/
    Public Declare Function DAME3000N_GetLastErrorCode Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lStsCode As Integer) As Boolean

#Region "ADD 09.09"
    '/*AI参数设置*/
    '/*读取采集数值，会受到量程。偏移极性，SlopeFlag影响*/
    Public Declare Function DAME3000N_AIReadData Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lAIValue As UInt16, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*不受量程，OffsetFlag, SlopeFlag影响*/
    Public Declare Function DAME3000N_AIReadData_Ex Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lAIValue As UInt16, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*软滤波后平均值(新加_Avg，跟前面对应)*/
    Public Declare Function DAME3000N_AIReadData_Avg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef wAIAverValue As UInt16) As Boolean

    '/*设置软滤波中的通道号使能*/
    Public Declare Function DAME3000N_AISetEnableForAvg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer, ByVal lValue As Byte) As Boolean
    '/*获取软滤波中的通道号使能*/
    Public Declare Function DAME3000N_AIGetEnableForAvg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lValue As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*AI实时数据使能*/
    Public Declare Function DAME3000N_AISetEnable Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer, ByVal lValue As Byte) As Boolean
    ''' <summary>
    ''' Reads the real-time enable flags for a channel range, while DAME3000N_AISetEnable above
    ''' writes one channel at a time. Because lValue is ByRef Byte, the native side gets only an
    ''' address; for a range wider than one channel, pass the first element of a Byte array so the
    ''' later values land in the elements that follow.
    ''' </summary>
    Public Declare Function DAME3000N_AIGetEnable Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lValue As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*获取历史数据—最小、最大、平均、当前值*/
    '/*(波动受到偏移量、范围选择、采集数据偏移量校正影响)读出的为0x8000 ~ 7FFF*/
    Public Declare Function DAME3000N_AIReadHistData Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lHistData As UInt16, ByVal lTypeChoose As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The _Avg form drops the channel range and returns one UInt16 for the averaged value that
    ''' lTypeChoose selects. Under the wrapped bounds in the comment above, the 16 bits read as
    ''' signed: &amp;H8000 is 32768 as UInt16 but −32768 as Int16. Convert through the bit pattern,
    ''' because CShort throws on any UInt16 above 32767.
    ''' </summary>
    Public Declare Function DAME3000N_AIReadHistData_Avg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef wAIHistAverValue As UInt16, ByVal lTypeChoose As Integer) As Boolean
    ''' <summary>
    ''' This has the same shape as DAME3000N_AIReadHistData, with the selector named lDataType; for
    ''' several channels, pass the first element of a UInt16 array.
    ''' </summary>
    Public Declare Function DAME3000N_AIReadHistData_Ex Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lHistData As UInt16, ByVal lDataType As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*设置范围数据，读取范围数据。目前只支持一个通道*/
    Public Declare Function DAME3000N_AISetRange Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lAIMode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' Reads back the codes written by DAME3000N_AISetRange; both pass lAIMode by reference with a
    ''' first/last channel pair, so even the setter reads its input from the caller's variable.
    ''' </summary>
    Public Declare Function DAME3000N_AIGetRange Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lAIMode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*AI阈值设置 - 获取LimitMode、HighLimt1、LowLimt1、HighLimt2、LowLimt2*/
    '/* 前三个  byType : 01 02 04(分别是低阈值1,高阈值1,差值) */
    '/*      后二个                      03 08(分别是低阈值2,高阈值2)*/
    Public Declare Function DAME3000N_AIGetLimitVal Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lLimitValue As UInt16, ByVal lTypeChose As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The _Avg variant takes no channel range and reads a single UInt16 threshold for the selector
    ''' in lTypeChose.
    ''' </summary>
    Public Declare Function DAME3000N_AIGetLimitVal_Avg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef wLimitAverValue As UInt16, ByVal lTypeChose As Integer) As Boolean
    ''' <summary>
    ''' The _Ex getter keeps the channel range and the ByRef UInt16 of the plain form.
    ''' </summary>
    Public Declare Function DAME3000N_AIGetLimitVal_Ex Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lLimitValue As UInt16, ByVal lTypeChose As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*lLimitType AIPV_LIMIT_ABSOLUTE_HIGH 1 绝对值高阈值  2 绝对值低阈值 4 差值阈值 128 热电偶报警 */
    '/*lLimitType AIPV_LIMIT_RELATIVE_N 0 差值负阈值 20 轧损上限  21 轧损下限
    Public Declare Function DAME3000N_AISetLimitVal Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lLimitValue As UInt16, ByVal lLimitType As Integer, ByVal lChannel As Integer) As Boolean
    ''' <summary>
    ''' The setters in this group pass the threshold by value and target a single lChannel, unlike
    ''' the getters, which read a first/last range by reference.
    ''' </summary>
    Public Declare Function DAME3000N_AISetLimitVal_Ex Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lLimitValue As UInt16, ByVal lLimitType As Integer, ByVal lChannel As Integer) As Boolean

    '/*AI阈值报警状态获取及清除*/
    Public Declare Function DAME3000N_AIGetAlarmStatus_Avg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lStatus As Byte, ByVal lLimitType As Integer) As Boolean
    ''' <summary>
    ''' Both status readers write into a ByRef Byte; this form adds a first/last channel range, so
    ''' give it storage for each channel in that range.
    ''' </summary>
    Public Declare Function DAME3000N_AIGetAlarmStatus Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lStatus As Byte, ByVal lLimitType As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*lLimitType AIPV_LIMIT_ABSOLUTE_HIGH 1 绝对值高阈值1  2 绝对值低阈值1 3 绝对值低阈值2  4 差值阈值 */
    Public Declare Function DAME3000N_AIClearLatchStatus Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lStatus As Byte, ByVal lLimitType As Integer, ByVal lChannel As Integer) As Boolean
    ''' <summary>
    ''' Clearing passes lStatus by value for one lChannel, or for no channel in the Avg form, so
    ''' each latched channel is cleared by its own call.
    ''' </summary>
    Public Declare Function DAME3000N_AIClearLatchSts_Avg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lStatus As Byte, ByVal lLimitType As Integer) As Boolean

    '/*AI阈值报警模式获取*/
    Public Declare Function DAME3000N_AIGetAlarmMode Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lMode As UInt16, ByVal lTypeChose As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The setters below take lAlarmMode as Int16, while these getters return UInt16, so convert
    ''' through the bit pattern when writing back a value read here.
    ''' </summary>
    Public Declare Function DAME3000N_AIGetAlarmMode_Avg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lAlarmMode_Avg As UInt16, ByVal lTypeChose As Integer) As Boolean
    ''' <summary>
    ''' The _Ex getter has the same range and ByRef shape as DAME3000N_AIGetAlarmMode.
    ''' </summary>
    Public Declare Function DAME3000N_AIGetAlarmMode_Ex Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lMode As UInt16, ByVal lTypeChose As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*锁存/不锁存*/
    Public Declare Function DAME3000N_AISetAlarmMode Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lAlarmMode As Int16, ByVal lLimitType As Integer, ByVal lChannel As Integer) As Boolean
    '/*带通道，比上面多通道的参数*/
    Public Declare Function DAME3000N_AISetAlarmMode_Ex Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lAlarmMode As Int16, ByVal lLimitType As Integer, ByVal lChannel As Integer) As Boolean

    '/*AI恢复统计数据*/
    '/* lValueType  定义：        */
    '/*  1 最小值                */
    '/*  2 最大值                */
    '/*  4 波动值                */
    '/*  64 霍尔控制器热电偶故障  */
    Public Declare Function DAME3000N_AIResetHistValue_Ex Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lValueType As Integer, ByVal lChannel As Integer) As Boolean

    '/*AI断线检测功能*/
    Public Declare Function DAME3000N_AIGetBrokenLotusSts Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lValue As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*AI设置地线参考状态获取*/
    Public Declare Function DAME3000N_AISetGroundRef Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lGroundRef As Integer, ByVal lChannel As Integer) As Boolean
    ''' <summary>
    ''' The ground-reference get and set each address one channel; the getter writes an Integer by
    ''' reference.
    ''' </summary>
    Public Declare Function DAME3000N_AIGetGroundRef Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lGroundRef As Integer, ByVal lChannel As Integer) As Boolean

    '/*AI热电偶，设备内部温度补偿过大或者过小报警*/
    '**************/*led与AI阈值有关，受AI阈值影响*********************/
    '/*AIGetBrokenLotusSts：byType 热电偶 64 的倍数，根据返回的值判断 IO 接线是否正常*/
    Public Declare Function DAME3000N_AIGetBrokenLotusSts Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lStsValue As UInt16, ByVal lTypeChose As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*AI阈值报警绑定通道对DO通道的绑定功能的函数*/
    '/*byType:   64 热电偶AI断线报警绑定通道到相应的DO 通道  */
    '/*         32 热电偶AI设置绑定地参考保存到 Flash */
    '/*         其余：1 绝对值高阈值  2 绝对值低阈值  8 差值   */
    '/*         源通道号客户端不做检查，用户输入错误的通道号，不影响主机的正常运行*/
    '/*目标通道   Bit0  - 3  表示绑定到通道 DO0  - DO3 上，未用*/
    Public Declare Function DAME3000N_AIGetAlarmBindingStatus Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lStsValue As UInt16, ByVal lTypeChose As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The averaged-value form takes no channel range and writes one UInt16 to lStsValue_Avg.
    ''' </summary>
    Public Declare Function DAME3000N_AIGetAlarmBindingStatus_Avg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lStsValue_Avg As UInt16, ByVal lTypeChose As Integer) As Boolean
    ''' <summary>
    ''' Unlike the getters, the setter passes the binding value as a Short by value for a single
    ''' lChannel.
    ''' </summary>
    Public Declare Function DAME3000N_AISetAlarmBindingStatus Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lMode As Short, ByVal lTypeChose As Integer, ByVal lChannel As Integer) As Boolean

    '/*AO模块功能函数*/
    Public Declare Function DAME3000N_AOReadData Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lpDAValue As Integer, ByVal lChannel As Integer) As Boolean
    '/*直接写入AO模块*/
    Public Declare Function DAME3000N_AOWriteData Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lDAData As Integer, ByVal lChannel As Integer) As Boolean
    '/*获取AO范围，lChannel 输入范围不可用于获取所有通道的位*/
    Public Declare Function DAME3000N_AOGetRange Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lpRange As Integer, ByVal lChannel As Integer) As Boolean
    '/*设置AO范围, 如果设置的范围 和以前范围不例样，则输出值将会丢失*/
    '/*         电压 1:  -15V,15V  2: -50V,50V   3: -100V,100V  4:-150V -150V   5: -500V, 500V*/
    '/*        电流 10:  -20mA,  20mA*/
    '/* lChannel 设置所有通道设置的话 0xFFFF */
    Public Declare Function DAME3000N_AOSetRange Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lRange As Integer, ByVal lChannel As Integer) As Boolean
    '/*获取上电输出值*/
    Public Declare Function DAME3000N_AOGetPowerOnValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lpPowerOnVal As Integer, ByVal lChannel As Integer) As Boolean
    '/*设置上电输出值*/
    Public Declare Function DAME3000N_AOSetPowerOnValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lPowerOnVal As Integer, ByVal lChannel As Integer) As Boolean
    '/*获取安全输出值*/
    Public Declare Function DAME3000N_AOGetSafeValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lpSafeVal As Integer, ByVal lChannel As Integer) As Boolean
    '/*设置安全输出值*/
    Public Declare Function DAME3000N_AOSetSafeValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lSafeVal As Integer, ByVal lChannel As Integer) As Boolean
    '/*获取AO斜率模式*/
    '/*          AO_SLOPE_ZERO    0    零斜率 */
    '/*        AO_SLOPE_FAST     1     快斜率 */
    '/*          AO_SLOPE_NORMAL   2   普通斜率 */
    Public Declare Function DAME3000N_AOGetSlope Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lpSlopeType As Integer, ByVal lChannel As Integer) As Boolean
    '/*设置AO斜率*/
    '/*          AO_SLOPE_ZERO    0    零斜率 */
    '/*        AO_SLOPE_FAST     1     快斜率 */
    '/*          AO_SLOPE_NORMAL   2   普通斜率 */
    Public Declare Function DAME3000N_AOSetSlope Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lSlopeType As Integer, ByVal lChannel As Integer) As Boolean

    '/*DI功能函数*/
    '/*DIModeType DAME3000N_DIMODE_DI  1  开通道模式 */
    '/*        DAME3000N_DIMODE_LATCH_LOWTOHIGH       2  上升沿保持 */
    '/*        DAME3000N_DIMODE_LATCH_HIGHTOLOW       3  下降沿保持 */
    '/*        DAME3000N_DIMODE_CNT              4  计数模式 */
    '/*        DAME3000N_DIMODE_FREQ              5  频率模式 */
    '/*    lFirstChannel = lFirstChannel*/
    Public Declare Function DAME3000N_DISetMode Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef Mode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' Both DI mode calls pass Mode by reference, so the setter reads its value or values from the
    ''' caller's variable; for several channels, supply the first element of an Integer array.
    ''' </summary>
    Public Declare Function DAME3000N_DIGetMode Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef pMode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*DI是否倒向*/
    '/*       byInversion         0    输出低==端子无输入 */
    '/*        byInversion         1 输出高==端子无输入 */
    '/*    lFirstChannel = lFirstChannel*/
    Public Declare Function DAME3000N_DISetInvert Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bInversion As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' Inversion uses the same ByRef Byte and first/last range pattern in both directions.
    ''' </summary>
    Public Declare Function DAME3000N_DIGetInvert Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bInversion As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    ''' <summary>
    ''' Writes input states for the channel range into the Byte storage starting at byDIStatus.
    ''' </summary>
    Public Declare Function DAME3000N_DIGetValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef byDIStatus As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*计数滤波功能*/
    '/*lChannel 计数通道对应各位*/
    '/*bEnPulse  0 禁止滤波 1 使能滤波*/
    Public Declare Function DAME3000N_DISetEnableFilter Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal bEnPulse As Integer, ByVal lChannel As Integer) As Boolean
    '/*lChannel 的各位对应第0通道到第3通道*/
    Public Declare Function DAME3000N_DISetPulseWidth Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lLowWidth As UInt32, ByRef lHighWidth As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' Low and high widths travel through two separate ByRef UInt32 arguments, so a multi-channel
    ''' read passes the first element of each of two UInt32 arrays.
    ''' </summary>
    Public Declare Function DAME3000N_DIGetPulseWidth Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lLowWidth As UInt32, ByRef lHighWidth As UInt32, ByVal lFirstChanne As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*计数掉电保存*/
    Public Declare Function DAME3000N_DIEnablePoweroffSaveforCNT Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal bEnPowSave As Integer, ByVal Channel As Integer) As Boolean
    ''' <summary>
    ''' This getter pairs with the power-off-save enable above; both address a single Channel rather
    ''' than a range, with the flag as an Integer.
    ''' </summary>
    Public Declare Function DAME3000N_DIGetEnablePoweroffSaveforCNT Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bEnPowSave As Integer, ByVal Channel As Integer) As Boolean
    '/*lChannel 的各位对应第0通道到第3通道*/
    Public Declare Function DAME3000N_DISetCNTInitialValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lInitialValue As UInt32, ByVal lFirstChanne As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' Counts and frequencies share this one reader and its UInt32, which holds values up to
    ''' 4294967295.
    ''' </summary>
    Public Declare Function DAME3000N_DIGetCNTorFreqValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lCurrentVal As UInt32, ByVal lFirstChanne As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The overflow flags are read as ByRef Byte; DAME3000N_DIClearCNTOverFlg then takes only the
    ''' channel range, with no value.
    ''' </summary>
    Public Declare Function DAME3000N_DIGetCNTOverFlg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bOverFlg As Byte, ByVal lFirstChanne As Integer, ByVal lLastChannel As Integer) As Boolean

    Public Declare Function DAME3000N_DIClearCNTOverFlg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lFirstChanne As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*lChannel 的各位对应第0通道到第3通道*/
    '/*DI启动计数*/
    Public Declare Function DAME3000N_DISetStartCNT Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bDICNTSts As Byte, ByVal lFirstChanne As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The start state is written and read through ByRef Byte for a range, while
    ''' DAME3000N_DIClearCNTValue below takes one lChannel by value.
    ''' </summary>
    Public Declare Function DAME3000N_DIGetStartCNT Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bDICNTSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' Clears a counter, addressed by a single Integer lChannel instead of a first/last range.
    ''' </summary>
    Public Declare Function DAME3000N_DIClearCNTValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean
    '/*ChannelSts 的第 0 位对应第 0 通道为 1 表示锁存，反之。其余位对应关系相同*/
    '/*DI保持锁存*/
    Public Declare Function DAME3000N_DIGetLatchStatus Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef byLowLatchSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*lChannel 的第 0 位对应第 0 通道为 1 表示清除，反之。其余位对应关系相同*/
    Public Declare Function DAME3000N_DIClearLatchStatus Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean

    '/*DO功能函数*/
    '/*ModeChoose DAME3000N_DOMODE_DO 1 DO 通道模式 */
    '/*             DAME3000N_DOMODE_LOWTOHIGH 2 上升沿*/
    '/*             DAME3000N_DOMODE_HIGHTOLOW 3 下降沿*/
    '/*             DAME3000N_DOMODE_PULSE 4 脉冲            */
    Public Declare Function DAME3000N_DOSetMode Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef Mode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' Reads DO modes back by reference for a range; both DO mode calls use the 1 to 4 constants
    ''' above.
    ''' </summary>
    Public Declare Function DAME3000N_DOGetMode Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef Mode As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' Current DO states for the channel range land in the Byte storage at byDOSts.
    ''' </summary>
    Public Declare Function DAME3000N_DOGetValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef byDOSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*bDOSts 的各位对应同样通道*/
    '/*DO设置输出值，如果是脉冲模式，根据相应延时脉冲输出。在脉冲未输出完毕，上述函数将不可用*/
    Public Declare Function DAME3000N_DOSetValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef byDOSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' Sets one line: the state goes by value as an Integer and the channel as a single lChannel,
    ''' so no buffer is needed as in the range form above.
    ''' </summary>
    Public Declare Function DAME3000N_DOSetValue_Line Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal bDOSts As Integer, ByVal lChannel As Integer) As Boolean
    '/*DO上电输出值设置*/
    Public Declare Function DAME3000N_DOSetPowerOnValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bDOSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The power-on getter mirrors its setter with the same ByRef Byte and first/last range
    ''' pattern.
    ''' </summary>
    Public Declare Function DAME3000N_DOGetPowerOnValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bDOSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*DO安全输出值设置*/
    Public Declare Function DAME3000N_DOSetSafeValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bDOSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The safe-value pair follows that same pattern; both directions pass bDOSts by reference.
    ''' </summary>
    Public Declare Function DAME3000N_DOGetSafeValue Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bDOSts As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*3021N脉冲计数器开始输出*/
    Public Declare Function DAME3000N_3021N_DOStartPulseOutput Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean
    '/*3021N脉冲计数器停止输出*/
    Public Declare Function DAME3000N_3021N_DOStopPulseOutput Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lChannel As Integer) As Boolean
    '/*获取脉冲计数的状态*/
    Public Declare Function DAME3000N_3021N_DOGetPulseOutputStatus Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef bStatus As Byte, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*设置脉冲输出宽度/占空比(低电平,高电平)的输出时间*/
    Public Declare Function DAME3000N_DOSetPulseWidth Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lLowWidth As UInt32, ByRef lHighWidth As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The pulse-width reader mirrors DAME3000N_DOSetPulseWidth, with separate low and high UInt32
    ''' arguments.
    ''' </summary>
    Public Declare Function DAME3000N_DOGetPulseWidth Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lLowWidth As UInt32, ByRef lHighWidth As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*设置DO脉冲附加计数，停止输出时,总的计数=输出脉冲+附加计数*/
    Public Declare Function DAME3000N_3021N_DOSetPulseAddCount Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef PuAddNum As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' This getter's name puts GetDO after the model prefix, unlike
    ''' DAME3000N_3021N_DOSetPulseAddCount; the count is an Integer here but a UInt32 in the
    ''' DOSetPulseOutputAddCount and DOGetPulseOutputAddCount pair below.
    ''' </summary>
    Public Declare Function DAME3000N_3021N_GetDOPulseAddCount Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef PuAddNum As Integer, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    '/*设置DO脉冲计数延时输出*/
    Public Declare Function DAME3000N_DOSetPulseOutputAddCount Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef PuAddNum As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' This UInt32 pair mirrors the Integer pair above; keep the variable type matched to the
    ''' function being called.
    ''' </summary>
    Public Declare Function DAME3000N_DOGetPulseOutputAddCount Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef PuAddNum As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*设置脉冲输出数目*/
    Public Declare Function DAME3000N_DOSetPulseOutputCount Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef PuOutPutNum As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The getter is named CountLeft rather than mirroring the setter's name, and it uses the same
    ''' UInt32 range pattern.
    ''' </summary>
    Public Declare Function DAME3000N_DOGetPulseOutputCountLeft Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef PuOutPutNum As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*获取开始输出延时时间 DelayTime 0 - 65535 模式3021*/
    Public Declare Function DAME3000N_3021N_DOSetDelayTime Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef DelayTime As UInt16, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The delay here is UInt16, which matches the 0 to 65535 bound in the comment; the edge-delay
    ''' pairs below use UInt32 although their comments give the same bound.
    ''' </summary>
    Public Declare Function DAME3000N_3021N_DOGetDelayTime Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef DelayTime As UInt16, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*设置/获取上升沿延时时间 DelayTime 0 - 65535 模式2*/
    Public Declare Function DAME3000N_DOSetLowToHighTime Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef DelayTime As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The mode 2 in the comment above is DAME3000N_DOMODE_LOWTOHIGH, so this delay applies to
    ''' channels set to that DO mode.
    ''' </summary>
    Public Declare Function DAME3000N_DOGetLowToHighTime Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef DelayTime As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*设置/获取下降沿延时时间 DelayTime 0 - 65535 模式3*/
    Public Declare Function DAME3000N_DOSetHighToLowTime Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef DelayTime As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean
    ''' <summary>
    ''' The mode 3 in the comment is DAME3000N_DOMODE_HIGHTOLOW, giving each edge-delay pair the DO
    ''' mode with the matching value.
    ''' </summary>
    Public Declare Function DAME3000N_DOGetHighToLowTime Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef DelayTime As UInt32, ByVal lFirstChannel As Integer, ByVal lLastChannel As Integer) As Boolean

    '/*获取源状态，故障转移的时候，BackUp电源为normal，BackUp电源出问题时，bootP为Normal*/
    '/*       lSourceCh                                   0  BackUp电源*/
    '/*       1 boot P 电源*/
    '/*       lSourceSts                                  0  故障*/
    '/*       1 正常*/
    Public Declare Function DAME3000N_DOGetSourceStatus Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lSourceCh As Integer, ByRef lSourceSts As Integer) As Boolean
    '/*温度调整*/
    Public Declare Function DAME3000N_AdjustTemperature Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lTempValue As Byte) As Boolean
    '/*读取温度信息*/
    Public Declare Function DAME3000N_ReadTemperature Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lTempValue As Double) As Boolean
    '/*设置UDP搜索端口*/
    Public Declare Function DAME3000N_SetUDPSearchPort Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lPortNum As Integer) As Boolean
    '/*获取UDP搜索端口*/
    Public Declare Function DAME3000N_GetUDPSearchPort Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef pPortNum As UInt16) As Boolean
    '/*设置TCP连接控制--v4*/
    Public Declare Function DAME3000N_SetTCPConnectControl Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lEnable As UInt16) As Boolean
    '/*获取TCP连接控制--v4*/
    Public Declare Function DAME3000N_GetTCPConnectControl Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef pEnable As UInt16) As Boolean
    '/*设置TCP连接控制时间，也是连接的超时时间--v4*/
    Public Declare Function DAME3000N_SetTCPConnectTime Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lTime As UInt16) As Boolean
    '/*获取TCP连接控制时间，也是连接的超时时间--v4*/
    Public Declare Function DAME3000N_GetTCPConnectTime Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef pTime As UInt16) As Boolean
    '/*发送操作令主机自动重新启动。调用后主机会自动重启，30s内不要联机*/
    '/*lRestart 写系统重新启动的标志--v3*/
    Public Declare Function DAME3000N_RestartBoard Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lRestart As UInt16) As Boolean
    '/*硬件重新启动*/
    Public Declare Function DAME3000N_Reset Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lReSet As UInt16) As Boolean
    '/*设备校准
    Public Declare Function DAME3000N_DevCalibration Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal Calibration As UInt16) As Boolean
    '/*IP & MAC Address Filter（IP & MAC 地址过滤）*/
    '/*lMACEnableNum   [取值 1 - 5 ]
    '/*lTime 数组值的单位 1 min
    Public Declare Function DAME3000N_SetIPMACFilter Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lFilterType As UInt16, ByVal lIPEnableNum As UInt16, ByVal lMACEnableNum As UInt16, ByRef bIPData As Byte, ByRef bMACData As Byte) As Boolean
    ''' <summary>
    ''' The filter getter returns the type and the IP and MAC enable counts through ByRef UInt16,
    ''' and fills the IP and MAC byte buffers from their first elements, so size the buffers for the
    ''' entries the counts allow.
    ''' </summary>
    Public Declare Function DAME3000N_GetIPMACFilter Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lFilterType As UInt16, ByRef lIPEnableNum As UInt16, ByRef lMACEnableNum As UInt16, ByRef bIPData As Byte, ByRef bMACData As Byte) As Boolean
    '/*IP Filter - IP collision(IP主动发送IP)，IP冲突自动检测功能*/
    Public Declare Function DAME3000N_SetSendToIP Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lEnableNum As UInt16, ByRef bIPData As Byte, ByRef lTime As UInt16) As Boolean
    ''' <summary>
    ''' lTime is passed by reference as UInt16, matching the minute-valued array described above the
    ''' filter functions, and it sits alongside the bIPData byte buffer.
    ''' </summary>
    Public Declare Function DAME3000N_GetSendToIP Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef pEnableNum As UInt16, ByRef bIPData As Byte, ByRef pTime As UInt16) As Boolean
    '/*密码操作  lOptionType: 00 校验密码*/
    Public Declare Function DAME3000N_PasswordOperation Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lOptionType As UInt16, ByRef bOldPassword As Byte, ByRef bNewPassword As Byte) As Boolean

    '/*检查主机是否正常*/
    Public Declare Function DAME3000N_HostIsOK Lib "DAME3000N_32.dll" (ByVal hDevice As Integer) As Boolean
    '/*看门狗功能 - 使用以下函数前，先调用DAME3000N_SetTCPConnectControl打开连接*/
    '/*         lpDogStatus : 0 复位      1 启用     3状态未知        7无效*/
    '/* 在设置为复位之后，调用该接口打开看门狗*/
    Public Declare Function DAME3000N_EnableWatchdog Lib "DAME3000N_32.dll" (ByVal hDevice As Integer) As Boolean
    '/* 在设置为复位之后，再调用该接口禁止看门狗*/
    Public Declare Function DAME3000N_CloseWatchdog Lib "DAME3000N_32.dll" (ByVal hDevice As Integer) As Boolean
    '/* 在启用之后，获取状态值*/
    Public Declare Function DAME3000N_GetWatchdogSts Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lpDogStatus As Integer) As Boolean
    '/* 刷新看门狗计数-timeout*/
    Public Declare Function DAME3000N_ResetWatchdog Lib "DAME3000N_32.dll" (ByVal hDevice As Integer) As Boolean
    '/* 设置看门狗的超时时间,单位(s)*/
    Public Declare Function DAME3000N_SetWatchdogTimeoutVal Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal lTimeOutVal As Integer) As Boolean
    '/* 读取到的为超时的时间,单位(s)*/
    Public Declare Function DAME3000N_GetWatchdogTimeout Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef lTimeOutVal As Integer) As Boolean
    '/* 看门狗功能 - 使用以上函数前，要先调用DAME3000N_SetTCPConnectControl打开连接*/
    '/*写设备串口*/
    Public Declare Function DAME3000N_WriteDeviceChar Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef szwriteBuffer As Byte, ByVal llength As Integer) As Boolean
    '/*读设备串口*/
    Public Declare Function DAME3000N_ReadDeviceChar Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByRef szreadBuffer As Byte, ByVal llength As Integer) As Boolean

#End Region
#End Region
    '/*其余MODBUS 功能函数不用高级语言不用应用层进行转换*/
    '/*在下述函数参数定义略，只读给出少数而一在高级语言调用时需要注意的参数*/
    '/*逻辑量组操作*/
    '/*读取操作*/
    Public Declare Function ReadCoils Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef bCoilState As Byte) As Boolean
    ''' <summary>
    ''' These are Modbus-style bit reads: addr and len select the range, and the states are written
    ''' into storage starting at bCoilState or bDIState.
    ''' </summary>
    Public Declare Function ReadDiscretes Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef bDIState As Byte) As Boolean
    ''' <summary>
    ''' The register reads fill a Byte buffer rather than a UInt16 one, and Modbus holding and input
    ''' registers are 16 bits each, so each register takes two bytes of buf.
    ''' </summary>
    Public Declare Function ReadMultiRegs Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef buf As Byte) As Boolean
    ''' <summary>
    ''' Input registers use the same address, length and byte-buffer pattern as ReadMultiRegs.
    ''' </summary>
    Public Declare Function ReadInputRegs Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef buf As Byte) As Boolean
    '/*写入操作*/
    '***  status        0 确保主机被设定为强制断电状态0xFF00 令主机继电器接通;00 令主机继电器断电.
    Public Declare Function WriteCoil Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal status As Byte) As Boolean
    '***  val            0 写到主机保持可读写的寄存器缓冲区值;0x00FF 写到主机保持只写的寄存器缓冲区值,位掩码：0x00FF的那些bits被写到主机寄存器缓冲区,但保留已存在其余位值.
    Public Declare Function WriteSingleReg Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal val As UInt16) As Boolean
    ''' <summary>
    ''' The multi-register write passes the values as bytes from buf onward, unlike WriteSingleReg,
    ''' which takes one UInt16 by value.
    ''' </summary>
    Public Declare Function WriteMultiRegs Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef buf As Byte) As Boolean
    '/*寄存器文件读写操作*/
    '***  index   文件编号0000指定要读或写文件.
    Public Declare Function ReadRegFile Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal index As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef buf As Byte) As Boolean
    ''' <summary>
    ''' ReadRegFile and WriteRegFile add a file index before addr; otherwise they follow the
    ''' address, length and byte-buffer pattern of the register calls.
    ''' </summary>
    Public Declare Function WriteRegFile Lib "DAME3000N_32.dll" (ByVal hDevice As Integer, ByVal index As Integer, ByVal addr As Integer, ByVal len As Integer, ByRef buf As Byte) As Boolean
#End Region


End Module
End Namespace
