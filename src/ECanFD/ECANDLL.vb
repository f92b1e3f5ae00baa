Namespace ECanFD

    ''' <summary>
    ''' ECANDLL模块：适配器驱动库ECanFDVci.dll的函数声明
    ''' </summary>
    Public Module ECANDLL

        ''' <summary>
        ''' Every function below returns 0 on success.
        ''' </summary>
        <DllImport("ECanFDVci.dll")> _
        Public Function OpenDeviceFD(ByVal DeviceType As UInt32, ByVal DeviceInd As UInt32) As UInt32 '打开设备
        End Function

        <DllImport("ECanFDVci.dll")> _
        Public Function CloseDeviceFD(ByVal DeviceType As UInt32, ByVal DeviceInd As UInt32) As UInt32 '关闭设备
        End Function

        <DllImport("ECanFDVci.dll")> _
        Public Function InitCANFD(ByVal DeviceType As UInt32, ByVal DeviceInd As UInt32, ByVal CANInd As UInt32, ByVal pInitConfig() As INIT_CONFIG) As UInt32 '初始化通道
        End Function

        <DllImport("ECanFDVci.dll")> _
        Public Function StartCANFD(ByVal DeviceType As UInt32, ByVal DeviceInd As UInt32, ByVal CANInd As UInt32) As UInt32 '启动通道
        End Function

        <DllImport("ECanFDVci.dll")> _
        Public Function StopCANFD(ByVal DeviceType As UInt32, ByVal DeviceInd As UInt32, ByVal CANInd As UInt32) As UInt32 '停止通道
        End Function

        ''' <summary>
        ''' Sends the first Length records of pSend.
        ''' </summary>
        <DllImport("ECanFDVci.dll")> _
        Public Function TransmitFD(ByVal DeviceType As UInt32, ByVal DeviceInd As UInt32, ByVal CANInd As UInt32, ByVal pSend() As CANFD_OBJ, ByVal Length As UInt32) As UInt32 '发送
        End Function

        ''' <summary>
        ''' Len goes in as the number of CANFD_OBJ records wanted in pReceive and comes back as the
        ''' number written.
        ''' </summary>
        <DllImport("ECanFDVci.dll")> _
        Public Function ReceiveFD(ByVal DeviceType As UInt32, ByVal DeviceInd As UInt32, ByVal CANInd As UInt32, ByVal pReceive As IntPtr, ByRef Len As UInt32) As UInt32 '接收
        End Function

        ''' <summary>
        ''' Packs the four 0/1 flags into CanORCanfdType: bit 0 FD, bit 1 extended, bit 2 RTR,
        ''' bit 3 BRS.
        ''' </summary>
        Public Function Set_CanORCanfdType(ByVal canfdtype As Byte, ByVal ext_idtype As Byte, ByVal rtrtype As Byte, ByVal brstype As Byte) As Byte
            Return canfdtype Or (ext_idtype << 1) Or (rtrtype << 2) Or (brstype << 3)
        End Function

    End Module

End Namespace
