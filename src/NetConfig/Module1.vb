' Connects to a networked device at a default address, or at the first command-line argument, on a
' fixed port. It prints the device's version text and its current IP, subnet mask, gateway and
' MAC, each stored as character bytes. It can then write a new IP back to the device. The handle
' in hDevice is shared by every call, and the calls run in order: create, read version, read
' config, optionally set config, release. Each early exit after the device is created releases the
' handle first.
Imports DAME3000N


Namespace Sys
Module Module1
    Dim hDevice As Integer
    Dim DeviceID As Integer
    Dim Key As Integer
    ''' <summary>
    ''' Filled by DAME3000N_GetNetworkConfig and holds each text byte as its own numbered field, so
    ''' the code below copies them out one field at a time.
    ''' </summary>
    Dim DeviceInfo As DEVICE_NET_INFO

    ''' <summary>
    ''' 50-byte version buffer; its first element is passed by reference so the library writes into
    ''' the whole array.
    ''' </summary>
    Dim bVersion(49) As Byte
    Dim chIP As String
    Dim lPort As Integer
    Dim str As String
    Dim Index As Integer

    Dim lCount As Integer

    Dim bIP(15) As Byte
    Dim strIP(15) As Char

    Dim bSubnetMask(15) As Byte
    Dim bGateway(15) As Byte
    Dim bMAC(19) As Byte

    Dim chIPList(4095) As Byte

    Public Sub Main(ByVal args() As String)

        chIP = "192.168.1.55"
        ' A supplied argument replaces the default address without any format check.
        If args.Length > 0 Then chIP = args(0)
        lPort = 502

        ' A return of -1 is the only failure checked; the two 100 arguments go to the library
        ' unchanged.
        hDevice = DAME3000N_CreateDevice(chIP, lPort, 100, 100)
        If hDevice = -1 Then
            Console.WriteLine("DAME3000_CreateDevice failed ")
            Return
        End If

        If DAME3000N_GetDeviceVersion(hDevice, bVersion(0)) = False Then
            Console.WriteLine("DAME3000_GetDeviceVersion fail ")
            DAME3000N_ReleaseDevice(hDevice)
            Return
        End If
        str = ""
        ' All 50 bytes are converted, with no stop at a terminator, so trailing zero bytes print
        ' as NUL characters.
        For Index = 0 To 49
            str = str & Convert.ToChar(bVersion(Index))
        Next

        Console.Write("Version:" + str)
        Console.WriteLine()

        If DAME3000N_GetNetworkConfig(hDevice, DeviceInfo) = False Then
            Console.WriteLine("Get Network Config fail ")
            DAME3000N_ReleaseDevice(hDevice)
            Return
        End If

        bIP(0) = DeviceInfo.szIP0
        bIP(1) = DeviceInfo.szIP1
        bIP(2) = DeviceInfo.szIP2
        bIP(3) = DeviceInfo.szIP3
        bIP(4) = DeviceInfo.szIP4
        bIP(5) = DeviceInfo.szIP5
        bIP(6) = DeviceInfo.szIP6
        bIP(7) = DeviceInfo.szIP7
        bIP(8) = DeviceInfo.szIP8
        bIP(9) = DeviceInfo.szIP9
        bIP(10) = DeviceInfo.szIP10
        bIP(11) = DeviceInfo.szIP11
        bIP(12) = DeviceInfo.szIP12
        bIP(13) = DeviceInfo.szIP13
        bIP(14) = DeviceInfo.szIP14
        bIP(15) = DeviceInfo.szIP15
        str = ""
        For Index = 0 To 15
            str = str & Convert.ToChar(bIP(Index))
        Next
        Console.Write("IP地址:" + str)
        Console.WriteLine()

        bSubnetMask(0) = DeviceInfo.SubnetMask0
        bSubnetMask(1) = DeviceInfo.SubnetMask1
        bSubnetMask(2) = DeviceInfo.SubnetMask2
        bSubnetMask(3) = DeviceInfo.SubnetMask3
        bSubnetMask(4) = DeviceInfo.SubnetMask4
        bSubnetMask(5) = DeviceInfo.SubnetMask5
        bSubnetMask(6) = DeviceInfo.SubnetMask6
        bSubnetMask(7) = DeviceInfo.SubnetMask7
        bSubnetMask(8) = DeviceInfo.SubnetMask8
        bSubnetMask(9) = DeviceInfo.SubnetMask9
        bSubnetMask(10) = DeviceInfo.SubnetMask10
        bSubnetMask(11) = DeviceInfo.SubnetMask11
        bSubnetMask(12) = DeviceInfo.SubnetMask12
        bSubnetMask(13) = DeviceInfo.SubnetMask13
        bSubnetMask(14) = DeviceInfo.SubnetMask14
        bSubnetMask(15) = DeviceInfo.SubnetMask15
        str = ""
        For Index = 0 To 15
            str = str & Convert.ToChar(bSubnetMask(Index))
        Next
        Console.Write("子网掩码:" + str)

        Console.WriteLine()
        bGateway(0) = DeviceInfo.Gateway0
        bGateway(1) = DeviceInfo.Gateway1
        bGateway(2) = DeviceInfo.Gateway2
        bGateway(3) = DeviceInfo.Gateway3
        bGateway(4) = DeviceInfo.Gateway4
        bGateway(5) = DeviceInfo.Gateway5
        bGateway(6) = DeviceInfo.Gateway6
        bGateway(7) = DeviceInfo.Gateway7
        bGateway(8) = DeviceInfo.Gateway8
        bGateway(9) = DeviceInfo.Gateway9
        bGateway(10) = DeviceInfo.Gateway10
        bGateway(11) = DeviceInfo.Gateway11
        bGateway(12) = DeviceInfo.Gateway12
        bGateway(13) = DeviceInfo.Gateway13
        bGateway(14) = DeviceInfo.Gateway14
        bGateway(15) = DeviceInfo.Gateway15
        str = ""
        For Index = 0 To 15
            str = str & Convert.ToChar(bGateway(Index))
        Next
        Console.Write("网关:" + str)

        Console.WriteLine()
        ' The MAC text is 20 bytes, unlike the 16 used for IP, mask and gateway.
        bMAC(0) = DeviceInfo.MAC0
        bMAC(1) = DeviceInfo.MAC1
        bMAC(2) = DeviceInfo.MAC2
        bMAC(3) = DeviceInfo.MAC3
        bMAC(4) = DeviceInfo.MAC4
        bMAC(5) = DeviceInfo.MAC5
        bMAC(6) = DeviceInfo.MAC6
        bMAC(7) = DeviceInfo.MAC7
        bMAC(8) = DeviceInfo.MAC8
        bMAC(9) = DeviceInfo.MAC9
        bMAC(10) = DeviceInfo.MAC10
        bMAC(11) = DeviceInfo.MAC11
        bMAC(12) = DeviceInfo.MAC12
        bMAC(13) = DeviceInfo.MAC13
        bMAC(14) = DeviceInfo.MAC14
        bMAC(15) = DeviceInfo.MAC15
        bMAC(16) = DeviceInfo.MAC16
        bMAC(17) = DeviceInfo.MAC17
        bMAC(18) = DeviceInfo.MAC18
        bMAC(19) = DeviceInfo.MAC19
        str = ""
        For Index = 0 To 19
            str = str & Convert.ToChar(bMAC(Index))
        Next
        Console.Write("MAC地址:" + str)

        Console.WriteLine()

        Dim DevInfo As DAME3000N.DEVICE_NET_INFO
        Dim chKey As Char
        ' DevInfo starts from the values just read, so the mask, gateway and MAC are sent back
        ' unchanged when only the IP is edited.
        DevInfo = DeviceInfo
        ''''''''''''''''''''''''''''''''''''ConverIP'''''''''''''''''''''''''
        Console.WriteLine("要修改IP地址?(Y/N)")
        ' Only the first character of the typed line is kept and compared with Y or y.
        chKey = Console.ReadLine()
        If chKey = "Y" Or chKey = "y" Then
            Console.WriteLine("请输入新的IP地址:")
            strIP = (Console.ReadLine() & "").PadRight(16, ChrW(0))
            Console.WriteLine()
            Dim lLen As Integer
            ' After padding, lLen is at least 16, so each of the four length checks below holds.
            lLen = strIP.Length
            ' Convert.ToByte throws OverflowException for a character above code 255, so non-ASCII
            ' input stops the program here before anything is sent.
            DevInfo.szIP0 = Convert.ToByte(strIP(0))
            DevInfo.szIP1 = Convert.ToByte(strIP(1))
            DevInfo.szIP2 = Convert.ToByte(strIP(2))
            DevInfo.szIP3 = Convert.ToByte(strIP(3))
            DevInfo.szIP4 = Convert.ToByte(strIP(4))
            DevInfo.szIP5 = Convert.ToByte(strIP(5))
            DevInfo.szIP6 = Convert.ToByte(strIP(6))
            DevInfo.szIP7 = Convert.ToByte(strIP(7))
            DevInfo.szIP8 = Convert.ToByte(strIP(8))
            DevInfo.szIP9 = Convert.ToByte(strIP(9))
            DevInfo.szIP10 = Convert.ToByte(strIP(10))
            DevInfo.szIP11 = Convert.ToByte(strIP(11))
            If lLen > 12 Then
                DevInfo.szIP12 = Convert.ToByte(strIP(12))
            End If
            If lLen > 13 Then
                DevInfo.szIP13 = Convert.ToByte(strIP(13))
            End If
            If lLen > 14 Then
                DevInfo.szIP14 = Convert.ToByte(strIP(14))
            End If
            If lLen > 15 Then
                DevInfo.szIP15 = Convert.ToByte(strIP(15))
            End If
            ' The whole structure is written back, and only the library's boolean result is
            ' reported.
            If DAME3000N_SetNetworkConfig(hDevice, DevInfo) = False Then
                Console.WriteLine("修改失败!")
            Else
                Console.WriteLine("修改成功!")
            End If
        End If
        ' Reached on every path that read the config, whether or not the IP was changed.
        DAME3000N_ReleaseDevice(hDevice)


    End Sub
End Module
End Namespace
