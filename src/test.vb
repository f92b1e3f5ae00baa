' Drives a CAN FD device from a form. One button opens, configures and starts channel 0 of the
' selected device index, and a second click stops and closes it. Two flags track state: m_Usbcan
' marks the device as open, and gCanFD_Connect marks channel 0 as started. The timer-driven
' receive path reads frames only while gCanFD_Connect is set. Sends build one frame from the check
' boxes and text fields and pass it to TransmitFD, and the device is stopped before it is closed,
' both from the button and when the form closes.
Imports CANFDTest.ECanFD.ECANDLL
Imports CANFDTest.ECanFD
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class test

    Public FD_Index As Short = 0
    ''' <summary>
    ''' Set only after both init and start succeed; ReadMessages does nothing while it is False, so
    ''' frames are polled only from a started channel.
    ''' </summary>
    Public gCanFD_Connect As Boolean = False ' CAN+
    ''' <summary>
    ''' True while the device is open; btnInit_Click uses it to choose between opening and closing,
    ''' and btnWrite_Click uses it to decide whether to reread the index.
    ''' </summary>
    Public m_Usbcan As Boolean = False
    Public FD_Rec_Thread As Thread
    ''' <summary>
    ''' Running count of received frames shown at the start of each line of lbxRec; reset to 0 on
    ''' every click of btnInit.
    ''' </summary>
    Dim readcnt As Long
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Button: btnInit
    ' 按键操作：设备初始化操作
    ' 输出参数：初始化成功与否的信息
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub btnInit_Click(sender As System.Object, e As System.EventArgs) Handles btnInit.Click
        readcnt = 0
        If Not m_Usbcan Then
            ' The index is read only on open, so the close goes to the device that was opened.
            FD_Index = Val(CB_CANindex.Text)
            ' A return of 0 counts as success here and for the other device calls; on failure the
            ' flags stay False.
            If OpenDeviceFD(6, FD_Index) = 0 Then
                IncludeTextMessage("Open Success")
                m_Usbcan = True
                btnInit.Text = "关闭设备"
            Else
                MsgBox("设备初始化错误!")
                Exit Sub
            End If


            If (cmbBaute.SelectedIndex < 0) Then
                MsgBox("波特率只能从下拉框选择!")
                Return
            End If


            ' Two entries are declared but only the first is filled; the baud rates are passed as
            ' combo-box positions, so the selected index, not the shown text, is what reaches
            ' InitCANFD.
            Dim m_CanConfig(1) As INIT_CONFIG
            m_CanConfig(0).NominalBitRateSelect = cmbBaute.SelectedIndex
            m_CanConfig(0).DataBitRateSelect = cmbBauteData.SelectedIndex
            m_CanConfig(0).CanReceMode = RECEIVE_MODE.GLOBAL_STANDARD_AND_EXTENDED_RECEIVE 'IgnoreMyself = 0x03,         /*接收纯正报文*/
            m_CanConfig(0).CanSendMode = SEND_MODE.PASSIVE_SEND

            ' OrElse means StartCANFD is called only when InitCANFD returned 0; if either fails,
            ' gCanFD_Connect stays False and no reads happen.
            If InitCANFD(6, FD_Index, 0, m_CanConfig) <> 0 OrElse StartCANFD(6, FD_Index, 0) <> 0 Then
                MsgBox("设备初始化错误!")
                Exit Sub
            End If
            gCanFD_Connect = True
            IncludeTextMessage("Start can1 Success")

        Else
            ' Stop comes before close, the same order used in test_FormClosed.
            StopCANFD(6, FD_Index, 0)
            CloseDeviceFD(6, FD_Index)
            m_Usbcan = False
            gCanFD_Connect = False
            btnInit.Text = "打开设备"

        End If

    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' 函数名称：IncludeTextMessage
    ' 函数功能：信息显示
    ' 输入参数：strMsg
    ' 输出结果：
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub IncludeTextMessage(strMsg As String)
        lbxInfo.Items.Add(strMsg)
        ' Selecting the last item keeps the newest message in view.
        lbxInfo.SelectedIndex = lbxInfo.Items.Count - 1
    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' 函数名称：Private Sub ReadMessages()
    ' 函数功能：读取下位机传送的消息
    ' 输出结果：
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ReadMessages()
        Dim i As Integer
        Dim Result As UInt32
        Dim loopcnt As Long = 0

        If gCanFD_Connect = True Then

            Dim perRecvCnt As UInt32 = 100
            Dim recvBuf As IntPtr
            ' The unmanaged buffer holds perRecvCnt frames and is freed after the loop; each call
            ' asks for at most 10 of them.
            recvBuf = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(CANFD_OBJ)) * CInt(perRecvCnt))
            ' Polls until a call returns no frames or 300 calls have been made, which bounds the
            ' work done in one timer tick.
            Do
                ' Result is set before each call as the request size, and afterwards it is used as
                ' the number of frames to decode.
                Result = 10
                ReceiveFD(6, FD_Index, 0, recvBuf, Result)

                If Result > 0 Then
                    For i = 0 To Result - 1
                        readcnt += 1
                        Dim recvObj As CANFD_OBJ
                        ' Frame i starts i structure sizes past the start of the buffer.
                        recvObj = CType(Marshal.PtrToStructure(recvBuf + i * Marshal.SizeOf(GetType(CANFD_OBJ)), GetType(CANFD_OBJ)), CANFD_OBJ)

                        Dim text As String
                        Dim tmp As String

                        text = "Rec: "
                        text += readcnt.ToString
                        tmp = "  ID:" + String.Format("{0:X8}h", recvObj.ID)
                        text += tmp
                        text += " Format:"
                        ' CanORCanfdType is read as flags: bit 0 for FD, bit 2 for RTR and bit 3
                        ' for BRS. For example, 9 gives 9 Mod 2 = 1 (FD), 9 \ 4 = 2, which is even
                        ' (no RTR), and 9 \ 8 = 1 (BRS), so the text is "FD.BRS"; a value of 4
                        ' gives "RTR".
                        If recvObj.CanORCanfdType Mod 2 > 0 Then
                            text += "FD"
                            If (recvObj.CanORCanfdType \ 4) Mod 2 > 0 Then
                                text += ".RTR"
                            End If
                            If (recvObj.CanORCanfdType \ 8) Mod 2 > 0 Then
                                text += ".BRS"
                            End If
                        Else
                            If (recvObj.CanORCanfdType \ 4) Mod 2 > 0 Then
                                text += "RTR"
                            Else
                                text += "DATA"
                            End If
                        End If
                        text += tmp
                        text += " Data:"
                        ' Only the first DataLen bytes are printed, each as two hex digits with an
                        ' h suffix.
                        For r As Integer = 0 To recvObj.DataLen - 1
                            tmp = String.Format("{0:X2}h", recvObj.Data(r))
                            text += tmp
                        Next
                        lbxRec.Items.Add(text)
                        lbxRec.SelectedIndex = lbxRec.Items.Count - 1

                        ' Once the list passes 1000 lines it is emptied, which bounds its size
                        ' while readcnt keeps counting.
                        If (lbxRec.Items.Count > 1000) Then
                            lbxRec.Items.Clear()
                        End If
                    Next
                Else
                    Exit Do
                End If
                loopcnt = loopcnt + 1
                If (loopcnt >= 300) Then
                    Exit Do
                End If
            Loop
            Marshal.FreeHGlobal(recvBuf)

        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' tmrRead  定时处理，timer，interval=20ms
    ' 每隔20ms，如果设备已转入连接状态，则读取下位机传送的消息
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub tmrRead_Tick(sender As System.Object, e As System.EventArgs) Handles tmrRead.Tick
        ' ReadMessages returns at once unless the channel has been started.
        ReadMessages()
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' btnWrite  发送按钮
    ' 发送数据到下位机
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        Dim m_FDsend(20) As CANFD_OBJ
        Dim canfdtype As Byte
        Dim ext_idtype As Byte
        Dim brstype As Byte
        Dim rtrtype As Byte
        Dim datalen As Byte
        Dim tempStr() As String


        ' While the device is open, the send goes to the index it was opened on.
        If Not m_Usbcan Then FD_Index = Val(CB_CANindex.Text)
        ' Each flag starts at 0 and becomes 1 only when its check box is ticked.
        canfdtype = &H0
        brstype = &H0
        ext_idtype = &H0
        rtrtype = &H0

        If chbCanFD.Checked Then
            canfdtype = 1
        End If
        If chkBRS.Checked Then
            brstype = 1
        End If
        If chbExtended.Checked Then
            ext_idtype = 1
        End If
        If chbRemote.Checked Then
            rtrtype = 1
        End If
        ' Data gets indexes 0 to 64, enough for the largest FD length offered in cmbSendLen.
        ReDim m_FDsend(0).Data(64)

        ' The four flags are combined into the frame type in the argument order FD, extended ID,
        ' RTR, BRS.
        m_FDsend(0).CanORCanfdType = Set_CanORCanfdType(canfdtype, ext_idtype, rtrtype, brstype)

        datalen = 0
        If txtSendDat_s.Text = "" Then
            datalen = 0
        Else
            ' Tokens are split on single spaces and parsed as hex. For example, "00 1A FF"
            ' gives 3 bytes. A token that is not one hex byte, or more than 65 tokens, shows a
            ' message box and sends nothing.
            tempStr = txtSendDat_s.Text.ToUpper().Trim(" ").Split(" ")
            Try
                For i As Integer = 0 To tempStr.Length - 1
                    m_FDsend(0).Data(i) = Convert.ToUInt32(tempStr(i), 16)
                    datalen = datalen + 1
                Next
            Catch ex As Exception
                MsgBox("数据格式错误!")
                Exit Sub
            End Try
        End If
        ' The parsed byte count must equal the chosen length: with "12" selected, exactly 12 hex
        ' bytes must be typed, and an empty field matches only "0".
        If Val(cmbSendLen.Text) <> datalen Then
            MsgBox("发送与设置数据长度不一致！")
            Exit Sub
        End If


        ' The ID is parsed as hex, so "123" becomes &H123. An ID that is not hex shows a message
        ' box and sends nothing.
        Try
            m_FDsend(0).ID = Convert.ToUInt32(txtSendID_s.Text, 16)
        Catch ex As Exception
            MsgBox("ID格式错误!")
            Exit Sub
        End Try
        m_FDsend(0).DataLen = datalen


        ' Only element 0 is filled, and the count passed is 1.
        If TransmitFD(6, FD_Index, 0, m_FDsend, 1) = 0 Then
            IncludeTextMessage("Message was successfully SENT")
            Exit Sub
        Else
            IncludeTextMessage("Message was send Fault")
            Exit Sub
        End If
    End Sub

    Private Sub chbCanFD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbCanFD.CheckedChanged
        cmbSendLen.Items.Clear()

        If chbCanFD.Checked Then
            ' FD offers the CAN FD lengths up to 64 bytes and classic CAN only 0 to 8, and index 8
            ' picks "8" in both lists. BRS is allowed only for FD and remote frames only for
            ' classic CAN, and unchecking FD also clears BRS.
            cmbSendLen.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "12", "16", "20", "24", "32", "48", "64"})
            cmbSendLen.SelectedIndex = 8
            chkBRS.Enabled = True
            chbRemote.Enabled = False
        Else
            cmbSendLen.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
            cmbSendLen.SelectedIndex = 8
            chkBRS.Checked = False
            chkBRS.Enabled = False
            chbRemote.Enabled = True
        End If
    End Sub

    Private Sub btnMsgClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsgClear.Click
        lbxRec.Items.Clear()
    End Sub


    Private Sub btnInfoClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfoClear.Click
        lbxInfo.Items.Clear()
    End Sub


    Private Sub test_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbBaute.SelectedIndex = 0
        cmbBauteData.SelectedIndex = 0
        cmbSendLen.SelectedIndex = 8
        ' Setting the CAN FD box last raises chbCanFD_CheckedChanged when the state changes, which
        ' refills cmbSendLen and enables or disables the BRS and remote boxes.
        chbCanFD.Checked = True
        CB_CANindex.SelectedIndex = 0
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Close USB Interface
    'Free Resourse
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub test_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Only an open device is stopped and closed, using the index it was opened with.
        If m_Usbcan Then
            StopCANFD(6, FD_Index, 0)
            CloseDeviceFD(6, FD_Index)
            m_Usbcan = False
            btnInit.Text = "打开设备"
        End If
    End Sub

    Private Sub tmrDisplay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDisplay.Tick

    End Sub
End Class
