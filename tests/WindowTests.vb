' The tests share the stand-in's one adapter, so they stay in this one class, whose tests xunit runs one at a time.
Public Class WindowTests
    Implements IDisposable

    ''' <summary>
    ''' Not ReadOnly because ClosingTheWindowClosesTheAdapter swaps in a second window, and Dispose
    ''' must then close that replacement rather than the first.
    ''' </summary>
    Private form As New CANFDTest.test()

    ' Counts and closes each message box the window opens, so that no test waits on one.
    Private boxes As Integer
    ''' <summary>
    ''' A WinForms timer still ticks while a message box runs its own modal loop, so the tick closes
    ''' the box every 50 ms and the PerformClick that opened it can return.
    ''' </summary>
    Private ReadOnly closer As New Timer() With {.Interval = 50, .Enabled = True}

    Public Sub New()
        AddHandler closer.Tick, Sub()
                                    ' ToArray takes a snapshot first, because Close removes the
                                    ' box from OpenForms and would break a live enumeration; the
                                    ' filter keeps the test window itself open.
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToArray()
                                        boxes += 1
                                        box.Close()
                                    Next
                                End Sub
        ' The window is shown before any test reads or clicks its controls.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is disposed before the window closes, so no tick runs against a window that is
        ' closing.
        closer.Dispose()
        form.Close()
    End Sub

    ''' <summary>
    ''' Reads a control through its non-public instance property by name; a wrong name leaves
    ''' GetProperty with Nothing and the call throws.
    ''' </summary>
    Private Function Ctl(Of T)(name As String) As T
        Return CType(GetType(CANFDTest.test).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), T)
    End Function

    Private Function Lines(name As String) As String()
        ' Each list item is cast to String, so a non-string item makes the cast throw.
        Return Ctl(Of ListBox)(name).Items.Cast(Of String)().ToArray()
    End Function

    Private Sub ReadMessages()
        ' Calls the window's private ReadMessages directly, so a test collects received frames at
        ' the point it chooses.
        GetType(CANFDTest.test).GetMethod("ReadMessages", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing)
    End Sub

    ''' <summary>
    ''' Sets ID, data and length as text in that order, then clicks send, so the window reads all
    ''' three from its controls.
    ''' </summary>
    Private Sub Send(id As String, data As String, length As String)
        Ctl(Of TextBox)("txtSendID_s").Text = id
        Ctl(Of TextBox)("txtSendDat_s").Text = data
        Ctl(Of ComboBox)("cmbSendLen").Text = length
        Ctl(Of Button)("btnWrite").PerformClick()
    End Sub

    <Fact>
    Public Sub StartShowsDefaults()
        Assert.Equal("usbcan fd test", form.Text)
        Assert.Equal("0", Ctl(Of ComboBox)("CB_CANindex").Text)
        Assert.Equal("1000", Ctl(Of ComboBox)("cmbBaute").Text)
        Assert.Equal("5000", Ctl(Of ComboBox)("cmbBauteData").Text)
        Assert.True(Ctl(Of CheckBox)("chbCanFD").Checked)
        Assert.Equal("8", Ctl(Of ComboBox)("cmbSendLen").Text)
        Assert.Equal("00 01 02 03 04 05 06 07", Ctl(Of TextBox)("txtSendDat_s").Text)
    End Sub

    <Fact>
    Public Sub OpenThenCloseThenOpenAgain()
        Dim btnInit = Ctl(Of Button)("btnInit")
        btnInit.PerformClick()
        ' Opening writes exactly two lines, which later tests count on when they index into
        ' lbxInfo.
        Assert.Equal({"Open Success", "Start can1 Success"}, Lines("lbxInfo"))
        Assert.Equal("关闭设备", btnInit.Text)
        btnInit.PerformClick()
        Assert.Equal("打开设备", btnInit.Text)
        Assert.False(form.gCanFD_Connect)
        btnInit.PerformClick()
        Assert.Equal("Open Success", Lines("lbxInfo")(2))
    End Sub

    <Fact>
    Public Sub SentFramesAreReceivedWithTheirFormat()
        Send("1", "00 01 02 03 04 05 06 07", "8")
        ' Sending before the adapter is open logs a fault; after the open adds two lines, index 3
        ' holds the first real send.
        Assert.Equal({"Message was send Fault"}, Lines("lbxInfo"))
        Ctl(Of Button)("btnInit").PerformClick()
        Ctl(Of CheckBox)("chkBRS").Checked = True
        Ctl(Of CheckBox)("chbExtended").Checked = True
        Send("123", "11 22 33", "3")
        Ctl(Of CheckBox)("chbExtended").Checked = False
        Ctl(Of CheckBox)("chbCanFD").Checked = False
        Ctl(Of CheckBox)("chbRemote").Checked = True
        Send("7FF", "44", "1")
        Ctl(Of CheckBox)("chbRemote").Checked = False
        Send("5", "", "0")
        Assert.Equal("Message was successfully SENT", Lines("lbxInfo")(3))
        ReadMessages()
        ' The extended flag does not show in the format text: the first frame reads FD.BRS, the
        ' classic remote frame RTR and the empty classic frame DATA.
        Assert.Equal({"Rec: 1  ID:00000123h Format:FD.BRS  ID:00000123h Data:11h22h33h",
                      "Rec: 2  ID:000007FFh Format:RTR  ID:000007FFh Data:44h",
                      "Rec: 3  ID:00000005h Format:DATA  ID:00000005h Data:"}, Lines("lbxRec"))
    End Sub

    <Fact>
    Public Sub ErrorsShowABoxAndSendNothing()
        ' With channel index 1, opening raises one box and logs nothing.
        Ctl(Of ComboBox)("CB_CANindex").Text = "1"
        Ctl(Of Button)("btnInit").PerformClick()
        Assert.Equal(1, boxes)
        Assert.Empty(Lines("lbxInfo"))
        Ctl(Of ComboBox)("CB_CANindex").Text = "0"
        Ctl(Of Button)("btnInit").PerformClick()
        Ctl(Of TextBox)("txtSendDat_s").Text = "11 22"
        Ctl(Of Button)("btnWrite").PerformClick()
        Assert.Equal(2, boxes)
        Send("1", "11 XY", "2")
        Assert.Equal(3, boxes)
        Send("", "11 22", "2")
        Assert.Equal(4, boxes)
        ReadMessages()
        ' Only the two open lines remain, so none of the three refused sends wrote to the log or
        ' put a frame on the bus.
        Assert.Equal(2, Lines("lbxInfo").Length)
        Assert.Empty(Lines("lbxRec"))
    End Sub

    <Fact>
    Public Sub CanFDBoxSwitchesLengthsBRSAndRTR()
        Dim canFD = Ctl(Of CheckBox)("chbCanFD")
        canFD.Checked = False
        ' With CAN FD off, the length list has nine entries and BRS is disabled.
        Assert.Equal(9, Ctl(Of ComboBox)("cmbSendLen").Items.Count)
        Assert.False(Ctl(Of CheckBox)("chkBRS").Enabled)
        Assert.True(Ctl(Of CheckBox)("chbRemote").Enabled)
        canFD.Checked = True
        ' With CAN FD on, "64" sits at index 15 and remote frames are disabled.
        Assert.Equal("64", Ctl(Of ComboBox)("cmbSendLen").Items(15))
        Assert.True(Ctl(Of CheckBox)("chkBRS").Enabled)
        Assert.False(Ctl(Of CheckBox)("chbRemote").Enabled)
    End Sub

    <Fact>
    Public Sub ClearButtonsEmptyTheirLists()
        Ctl(Of Button)("btnInit").PerformClick()
        Send("1", "00 01 02 03 04 05 06 07", "8")
        ReadMessages()
        Assert.NotEmpty(Lines("lbxRec"))
        Ctl(Of Button)("btnMsgClear").PerformClick()
        Assert.Empty(Lines("lbxRec"))
        Assert.NotEmpty(Lines("lbxInfo"))
        Ctl(Of Button)("btnInfoClear").PerformClick()
        Assert.Empty(Lines("lbxInfo"))
    End Sub

    <Fact>
    Public Sub ClosingTheWindowClosesTheAdapter()
        Ctl(Of Button)("btnInit").PerformClick()
        form.Close()
        ' Reopening in a fresh window gives the same two lines only if closing the previous window
        ' released the adapter.
        form = New CANFDTest.test()
        form.Show()
        Ctl(Of Button)("btnInit").PerformClick()
        Assert.Equal({"Open Success", "Start can1 Success"}, Lines("lbxInfo"))
    End Sub

End Class
