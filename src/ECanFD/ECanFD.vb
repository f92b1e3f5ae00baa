Imports System.Runtime.InteropServices

Namespace ECanFD

    ''' <summary>
    ''' BOARD_INFO结构体
    ''' </summary>
    Public Structure BOARD_INFO
        Public hw_Version As UInt16                                                      '硬件版本号
        Public fw_Version As UInt16                                                      '固件版本号
        Public dr_Version As UInt16                                                      '驱动程序版本号
        Public in_Version As UInt16                                                      '接口库版本号
        Public irq_Num As UInt16                                                         '中断号
        Public can_Num As Byte                                                           'CAN通道数
        ''' <summary>
        ''' Under the default Ansi marshaling each Char takes one byte, so the serial starts at
        ''' offset 11 and the type string at 31.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=20)> Public str_Serial_Num() As Char   '序列号，20个字符
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=40)> Public str_hw_Type() As Char      '硬件类型，40个字符
        ''' <summary>
        ''' Two-byte alignment puts these at offset 72, giving 80 bytes in all.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=4)> Public Reserved() As UInt16        '预留
    End Structure

    ''' <summary>
    ''' BYTE_TYPE结构体
    ''' </summary>
    <StructLayout(LayoutKind.Explicit, Size:=8)> _
    Public Structure BYTE_TYPE
        ' 第0字节
        <FieldOffset(0)> Public Bit0 As Byte
        ''' <summary>
        ''' Each field is a whole byte, despite its name, and the eight offsets fill the declared
        ''' Size of 8.
        ''' </summary>
        <FieldOffset(1)> Public Bit1 As Byte
        <FieldOffset(2)> Public Bit2 As Byte
        <FieldOffset(3)> Public Bit3 As Byte
        <FieldOffset(4)> Public Bit4 As Byte
        <FieldOffset(5)> Public Bit5 As Byte
        <FieldOffset(6)> Public Bit6 As Byte
        <FieldOffset(7)> Public Bit7 As Byte
    End Structure

    ''' <summary>
    ''' CANFDFRAME_TYPE结构体
    ''' </summary>
    <StructLayout(LayoutKind.Explicit, Size:=8)> _
    Public Structure CANFDFRAME_TYPE
        ' 第0字节
        <FieldOffset(0)> Public proto As Byte       ' 1字节数据
        <FieldOffset(1)> Public format As Byte      ' 1字节数据
        <FieldOffset(2)> Public type As Byte        ' 1字节数据
        <FieldOffset(3)> Public bitratemode As Byte ' 1字节数据
        ''' <summary>
        ''' Offsets 5 to 7 are padding that makes the declared eight bytes.
        ''' </summary>
        <FieldOffset(4)> Public reserved As Byte    ' 1字节数据
    End Structure
    ''' <summary>
    ''' CANFD_ECR_TYPE结构体
    ''' </summary>
    <StructLayout(LayoutKind.Explicit, Size:=4)> _
    Public Structure CANFD_ECR_TYPE
        ' 第0字节
        <FieldOffset(0)> Public Value As UInt32      ' 寄存器的32bit,下面各字段是从第0位起的位段
        Public Function TEC() As UInt32              ' 无符号整数,8bit,发送错误计数器. TEC<255,不包含255
            Return Value And &HFFUI
        End Function
        Public Function REC() As UInt32             ' 无符号整数,7bit,接收错误计数器. REC<127,不包含127
            Return (Value >> 8) And &H7FUI
        End Function
        Public Function RP() As UInt32              ' 无符号整数,1bit,错误被动状态. 0-REC<128 1-REC>=128. 与ERR_WARN比较，增减方向相反．
            Return (Value >> 15) And &H1UI
        End Function
        Public Function CEL() As UInt32             ' 无符号整数,8bit,CAN报文长度错误的计数
            Return (Value >> 16) And &HFFUI
        End Function
        Public Function reserved() As UInt32        ' 无符号整数,8bit,预留.
            Return (Value >> 24) And &HFFUI
        End Function
    End Structure

    ''' <summary>
    ''' CANFD_PSR_TYPE结构体
    ''' </summary>
    <StructLayout(LayoutKind.Explicit, Size:=4)> _
    Public Structure CANFD_PSR_TYPE
        <FieldOffset(0)> Public Value As UInt32      ' 寄存器的32bit,下面各字段是从第0位起的位段
        Public Function LEC() As UInt32              ' 无符号整形, 3bit, 标称波特率下的上一个错误类型，LEC CD=110h , LEC NM=07h
            Return Value And &H7UI
        End Function
        Public Function ACT() As UInt32              ' 无符号整形, 2bit, 节点所处状态
            Return (Value >> 3) And &H3UI
        End Function
        Public Function EP() As UInt32               ' 无符号整形, 1bit, 错误被动状态
            Return (Value >> 5) And &H1UI
        End Function
        Public Function EW() As UInt32               ' 无符号整形, 1bit, 警告状态
            Return (Value >> 6) And &H1UI
        End Function
        Public Function BO() As UInt32               ' 无符号整形, 1bit, 总线关闭
            Return (Value >> 7) And &H1UI
        End Function
        Public Function DLEC() As UInt32             ' 无符号整形, 3bit, 数据阶段的上一个错误类型
            Return (Value >> 8) And &H7UI
        End Function
        Public Function RESI() As UInt32             ' 无符号整形, 1bit, 接收到的ESI比特
            Return (Value >> 11) And &H1UI
        End Function
        Public Function RBRS() As UInt32             ' 无符号整形, 1bit, 接收到的BRS比特
            Return (Value >> 12) And &H1UI
        End Function
        Public Function RFDF() As UInt32             ' 无符号整形, 1bit, 用于接收的有效FD帧，指示下一次传输FDF
            Return (Value >> 13) And &H1UI
        End Function
        Public Function PXE() As UInt32              ' 无符号整形, 1bit, 选择的协议异常事件
            Return (Value >> 14) And &H1UI
        End Function
        Public Function reserved() As UInt32         ' 无符号整形, 1bit, 用于与未来的扩展兼容,应该尝试对其处理
            Return (Value >> 15) And &H1UI
        End Function
        Public Function TDCV() As UInt32             ' 无符号整形, 7bit, 发射延迟补偿值
            Return (Value >> 16) And &H7FUI
        End Function
        Public Function reserved2() As UInt32        ' 无符号整形, 1bit, 用于与未来的扩展兼容
            Return (Value >> 23) And &H1UI
        End Function
    End Structure

    ''' <summary>
    ''' CANFD_OBJ结构体
    ''' </summary>
    Public Structure CANFD_OBJ
        Public CanORCanfdType As Byte                                                 '1字节数据can或canfd标识
        Public DataLen As Byte                                                        '1字节数据长度
        ''' <summary>
        ''' These two bytes put ID at offset 4 and TimeStamp at 8, so Data starts at 16 and the
        ''' whole frame takes 80 bytes.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Public Reserved() As Byte '2字节数据的预留
        Public ID As UInt32                                                           '4字节数据
        Public TimeStamp As TIMESTAMP_TYPE                                            '8字节时间标示
        ''' <summary>
        ''' The array must hold 64 elements, the CAN FD payload limit, before the structure is
        ''' marshaled; a shorter array can't be marshaled.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=64)> Public Data() As Byte    '数据，64个字节
    End Structure

    ''' <summary>
    ''' ERR_FRAME结构体
    ''' </summary>
    Public Structure ERR_FRAME
        Public can_timestamp As TIMESTAMP_TYPE         '时间标识
        Public can_ecr_register As CANFD_ECR_TYPE     '错误计算寄存器
        Public can_psr_register As CANFD_PSR_TYPE     '协议状态指示寄存器
    End Structure

    ''' <summary>
    ''' TIMESTAMP_TYPE结构体
    ''' </summary>
    Public Structure TIMESTAMP_TYPE
        ''' <summary>
        ''' Only the day of month is kept, with no month or year, so stamps from different months
        ''' can't be ordered by these fields alone.
        ''' </summary>
        Public mday As Byte              '日
        Public hour As Byte              '时
        Public minute As Byte            '分
        Public second As Byte            '秒
        ''' <summary>
        ''' Together with the four bytes above, this gives the eight bytes CANFD_OBJ expects.
        ''' </summary>
        Public millisecond As UInt16     '毫秒
        Public microsecond As UInt16     '微秒
    End Structure

    ''' <summary>
    ''' INIT_CONFIG结构体
    ''' </summary>
    Public Structure INIT_CONFIG
        Public NominalBitRateSelect As BAUD_RATE                                      '标称波特率
        Public DataBitRateSelect As DATA_RATE                                         '数据波特率
        Public CanReceMode As RECEIVE_MODE                                            '接收模式
        Public CanSendMode As SEND_MODE                                               '发送模式
    End Structure

    ''' <summary>
    ''' BAUD_RATE枚举：1M,800K,500K,400K,250K,200K,125K,100K,80K,62500,50K,40K,25K,20K,10K,5K;
    ''' </summary>
    Public Enum BAUD_RATE As Integer
        ''' <summary>
        ''' Values follow declaration order from 0, from BAUDRATE_1M = 0 to BAUDRATE_5K = 15, so
        ''' inserting or reordering members shifts every later value.
        ''' </summary>
        BAUDRATE_1M         '1兆
        BAUDRATE_800K       '800K
        BAUDRATE_500K       '500K
        BAUDRATE_400K       '400K
        BAUDRATE_250K       '250K
        BAUDRATE_200K       '200K
        BAUDRATE_125K       '125K
        BAUDRATE_100K       '100K
        BAUDRATE_80K        '80K
        ''' <summary>
        ''' This is 62.5K, value 9.
        ''' </summary>
        BAUDRATE_62500
        BAUDRATE_50K        '50K
        BAUDRATE_40K        '40K
        BAUDRATE_25K        '25K
        BAUDRATE_20K        '20K
        BAUDRATE_10K        '10K
        BAUDRATE_5K         '5K
    End Enum

    ''' <summary>
    ''' DATA_RATE枚举：5M,4M,2M,1M,800K,500K,400K,250K,200K,125K,100K,80K,62500,50K,40K,25K,20K,10K,5K;
    ''' </summary>
    Public Enum DATA_RATE As Integer
        ''' <summary>
        ''' Values follow declaration order from 0, so DATARATE_1M is 3 here but BAUDRATE_1M is 0,
        ''' and the two enums can't be cast into each other.
        ''' </summary>
        DATARATE_5M     '5兆
        DATARATE_4M     '4兆
        DATARATE_2M     '2兆
        DATARATE_1M     '1兆
        DATARATE_800K   '800K
        DATARATE_500K   '500K
        DATARATE_400K   '400K
        DATARATE_250K   '250K
        DATARATE_200K   '200K
        DATARATE_125K   '125K
        DATARATE_100K   '100K
        DATARATE_80K    '80K
        DATARATE_62500
        DATARATE_50K    '50K
        DATARATE_40K    '40K
        DATARATE_25K    '25K
        DATARATE_20K    '20K
        DATARATE_10K    '10K
        DATARATE_5K     '5K
    End Enum

    ''' <summary>
    ''' SEND_MODE枚举：正常发送，被动发送
    ''' </summary>
    Public Enum SEND_MODE As Integer
        ''' <summary>
        ''' POSITIVE_SEND is 0 and PASSIVE_SEND is 1, by declaration order.
        ''' </summary>
        POSITIVE_SEND       '正常发送，指的是发送填写在发送CANFD帧中的字段，不做修改
        PASSIVE_SEND        '被动发送：指的是节点处于被动错误状态，仅能接收这种响应或者应答帧，不能主动开始向总线发送任何数据
    End Enum

    ''' <summary>
    ''' RECEIVE_MODE枚举：指定接收，全局标准，全局扩展，全局标准扩展
    ''' </summary>
    Public Enum RECEIVE_MODE As Integer
        ''' <summary>
        ''' Values run 0 to 3 in this order.
        ''' </summary>
        SPECIFIED_RECEIVE       '指定接收
        GLOBAL_STANDARD_RECEIVE '全局标准接收
        GLOBAL_EXTENDED_RECEIVE '全局扩展接收
        GLOBAL_STANDARD_AND_EXTENDED_RECEIVE '全局标准和扩展接收
    End Enum

End Namespace
