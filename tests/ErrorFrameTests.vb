' An error frame as the driver writes it: an 8-byte time stamp, then the two 32-bit registers.
Public Class ErrorFrameTests

    <Fact>
    Public Sub RegistersAreReadBitByBit()
        Dim bytes As Byte() = {15, 12, 30, 45, 0, 0, 0, 0, &H80, &H85, &H3, 0, &H33, &H15, &H2A, 0}
        Dim buffer = Marshal.AllocHGlobal(bytes.Length)
        Marshal.Copy(bytes, 0, buffer, bytes.Length)
        Dim frame = CType(Marshal.PtrToStructure(buffer, GetType(CANFDTest.ECanFD.ERR_FRAME)), CANFDTest.ECanFD.ERR_FRAME)
        Marshal.FreeHGlobal(buffer)
        Assert.Equal(16, Marshal.SizeOf(GetType(CANFDTest.ECanFD.ERR_FRAME)))
        With frame.can_ecr_register
            Assert.Equal({&H80UI, 5UI, 1UI, 3UI}, { .TEC, .REC, .RP, .CEL})
        End With
        With frame.can_psr_register
            Assert.Equal({3UI, 2UI, 1UI, 0UI, 5UI, 1UI, &H2AUI}, { .LEC, .ACT, .EP, .BO, .DLEC, .RBRS, .TDCV})
        End With
    End Sub

End Class
