''' <summary>
''' Drives the real Form1 against the board stand-in in stubs/: one shown form per test,
''' buttons clicked with PerformClick, Timer1 ticking while the test pumps messages. Message
''' boxes are closed by a timer and their texts kept in messages.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test and calls Dispose after it, so the form, the
    ''' message list and closer never carry over from one test to the next.
    ''' </summary>
    Private ReadOnly form As New Form1()
    ''' <summary>
    ''' Tests compare this list with an exact array, so any extra or missing message box fails the
    ''' test.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' A modal message box runs its own message loop, and this timer still ticks inside it. Closing
    ''' the box there lets a PerformClick that opened it return instead of blocking.
    ''' </summary>
    Private WithEvents closer As New Timer With {.Interval = 20}

    ''' <summary>
    ''' Showing the form and pumping once lets its load and first layout run before a test touches
    ''' any control.
    ''' </summary>
    Public Sub New()
        form.Show()
        closer.Start()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        closer.Stop()
        ' The variable is process-wide, so clearing it keeps one test's alarm setting out of the
        ' next.
        Environment.SetEnvironmentVariable("TWXA_ALARM", Nothing)
    End Sub

    Private Sub closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles closer.Tick
        ' The forms are copied to a list first, because closing one changes Application.OpenForms
        ' while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' A form counts as a message box only if its type has a private instance field
            ' msgbox_text; forms without that field are left open.
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                messages.Add(CStr(text.GetValue(f)))
                f.Close()
            End If
        Next
    End Sub

    ' Pumps messages, so Timer1 ticks, until the condition holds; the bound only ends a hang.
    Private Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not condition() And watch.Elapsed.TotalSeconds < 30
            Pump()
        End While
        ' The condition is checked again so that a 30 s timeout shows up as a failed assertion
        ' instead of the test quietly going on.
        Assert.True(condition())
    End Sub

    ' Lets a few of Timer1's 50 ms ticks pass.
    Private Sub Pump(Optional ByVal ticks As Integer = 1)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' For example, ticks = 4 runs for at least 200 ms, about four of Timer1's ticks; Sleep(5)
        ' keeps the loop from spinning a core between calls to DoEvents.
        While watch.ElapsedMilliseconds < 50 * ticks
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
    End Sub

    Private Function Device() As IntPtr
        ' Reads the form's private handle by reflection; tests expect IntPtr.Zero after a failed
        ' connect or an error.
        Return CType(GetType(Form1).GetField("m_hDev", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), IntPtr)
    End Function

    Private Function PortD() As Byte
        Dim data As Byte
        ' Reads port D from the device itself, not from the form, so assertions see the bits the
        ' form really wrote; any nonzero status fails the test.
        Assert.Equal(0, TWXA_PortRead(Device(), TWXA_RPORT.POd, data))
        Return data
    End Function

    Private Function Phase() As Integer
        ' CInt throws on text that isn't a number, so a test using this fails if textPhase holds
        ' anything else.
        Return CInt(form.textPhase.Text)
    End Function

    Private Sub ConnectDevice()
        form.textNumber.Text = "0"
        form.Connect.PerformClick()
        ' Disconnect becoming enabled is taken as proof that the connect worked.
        Assert.True(form.Disconnect.Enabled)
    End Sub

    ' Types into a box and moves the focus on, as leaving it by a click does.
    Private Sub Enter(ByVal box As TextBox, ByVal text As String)
        ' The box has to hold focus first; otherwise moving focus to ClearCnt would not leave it,
        ' and its leave handling would not run.
        box.Focus()
        box.Text = text
        form.ClearCnt.Focus()
        Application.DoEvents()
    End Sub

    Private Sub Raise(ByVal target As Control, ByVal name As String, ByVal e As EventArgs)
        ' Calls the control's protected On method, which raises the event just as the control
        ' would, since a test cannot raise a control's events directly.
        target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Private Sub Slide(ByVal value As Integer)
        form.trackFreq.Value = value
        ' Setting Value does not raise Scroll, so OnScroll is called to reach the handler that a
        ' user's drag would trigger.
        Raise(form.trackFreq, "OnScroll", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub StartEnablesOnlyTheConnectionControls()
        Assert.True(form.Connect.Enabled And form.AddressConnect.Enabled And form.textNumber.Enabled)
        Assert.False(form.Disconnect.Enabled Or form.SpinStart.Enabled Or form.trackFreq.Enabled Or
                     form.ClearCnt.Enabled Or form.AlarmReset.Enabled)
    End Sub

    <Fact>
    Public Sub ConnectByNumberEnablesTheDriveControls()
        ConnectDevice()
        Assert.False(form.Connect.Enabled Or form.AddressConnect.Enabled)
        Assert.True(form.SpinStart.Enabled And form.trackFreq.Enabled And form.ClearCnt.Enabled)
        Assert.Empty(messages)
    End Sub

    <Theory>
    <InlineData("x", "装置番号に数値を入力してください")>
    <InlineData("70000", "装置番号は0-65535の範囲で入力してください")>
    <InlineData("3", "デバイスの接続に失敗しました")>
    Public Sub ConnectByNumberRefusesABadNumber(ByVal number As String, ByVal message As String)
        ' "3" is numeric and in range but still fails to open. Each of the three cases gives
        ' exactly one message and leaves the handle at zero.
        form.textNumber.Text = number
        form.Connect.PerformClick()
        Assert.Equal({message}, messages)
        Assert.True(form.Connect.Enabled)
        Assert.Equal(IntPtr.Zero, Device())
    End Sub

    <Fact>
    Public Sub ConnectByAddressAnswersOnlyAtTheBoardsAddress()
        form.textAddress.Text = "127.0.0.2"
        form.AddressConnect.PerformClick()
        Assert.Equal({"デバイスの接続に失敗しました"}, messages)
        Assert.False(form.Disconnect.Enabled)

        form.textAddress.Text = "127.0.0.1"
        form.AddressConnect.PerformClick()
        Assert.True(form.Disconnect.Enabled And form.SpinStart.Enabled)
    End Sub

    <Fact>
    Public Sub DisconnectAndCloseReleaseTheDevice()
        Dim data As Byte
        ConnectDevice()
        Dim handle As IntPtr = Device()
        form.Disconnect.PerformClick()
        ' Reusing the old handle shows that Disconnect closed it on the device, not only cleared
        ' the form's field.
        Assert.Equal(TW_STATUS.TW_INVALID_HANDLE, CType(TWXA_PortRead(handle, TWXA_RPORT.POd, data), TW_STATUS))
        Assert.True(form.Connect.Enabled)
        Assert.False(form.Disconnect.Enabled Or form.SpinStart.Enabled)

        ConnectDevice()
        ' CloseBtn is looked up by name among GroupBox1's controls rather than through a field of
        ' the form.
        CType(form.GroupBox1.Controls("CloseBtn"), Button).PerformClick()
        Assert.True(form.IsDisposed)
        Assert.Equal(TW_STATUS.TW_INVALID_HANDLE, CType(TWXA_PortRead(handle, TWXA_RPORT.POd, data), TW_STATUS))
    End Sub

    <Fact>
    Public Sub DriveSettingsSetThePortBits()
        ConnectDevice()
        form.RESOLVE10.PerformClick()
        ' Masking isolates one bit: RESOLVE10 sets mask 2, CURRENT_OFF sets mask 4 and CW sets
        ' &H80. For example, PortD() And 2 is 2 when the bit is set and 0 when it is clear.
        Assert.Equal(2, PortD() And 2)
        form.RESOLVE1.PerformClick()
        Assert.Equal(0, PortD() And 2)

        form.CURRENT_OFF.PerformClick()
        Assert.Equal(4, PortD() And 4)
        Assert.False(form.SpinStart.Enabled)
        form.CURRENT_ON.PerformClick()
        Assert.Equal(0, PortD() And 4)
        Assert.True(form.SpinStart.Enabled)

        ' The direction is chosen while stopped; starting then writes bit 7 from it.
        form.CCW_SPIN.PerformClick()
        form.SpinStart.PerformClick()
        Assert.Equal(0, PortD() And &H80)
        form.SpinStop.PerformClick()
        form.CW_SPIN.PerformClick()
        form.SpinStart.PerformClick()
        Assert.Equal(&H80, PortD() And &H80)
    End Sub

    <Fact>
    Public Sub StartTurnsTheMotorAndStopHoldsTheCount()
        ConnectDevice()
        form.SpinStart.PerformClick()
        Assert.True(form.SpinStop.Enabled)
        WaitFor(Function() form.MOTOR_ON.Checked And Phase() > 1000)

        form.SpinStop.PerformClick()
        WaitFor(Function() form.MOTOR_OFF.Checked)
        ' After MOTOR_OFF, about four ticks with unchanged text show that counting has stopped.
        Dim held As String = form.textPhase.Text
        Pump(4)
        Assert.Equal(held, form.textPhase.Text)
        Assert.True(form.SpinStart.Enabled)
    End Sub

    <Fact>
    Public Sub PulseCountModeStopsAfterThatManyPulses()
        ConnectDevice()
        form.chkEnableNum.Checked = True
        ' Both "0" and "many" are refused and the box goes back to "1".
        Enter(form.textNum, "0")
        Assert.Equal("1", form.textNum.Text)
        Enter(form.textNum, "many")
        Assert.Equal("1", form.textNum.Text)
        Enter(form.textNum, "700")

        form.SpinStart.PerformClick()
        ' In pulse-count mode the run ends by itself; SpinStart being enabled again marks the end
        ' without SpinStop.
        WaitFor(Function() form.SpinStart.Enabled)
        Assert.Equal("700", form.textCur.Text)
        Assert.Equal(700, Phase())
        Assert.True(form.MOTOR_OFF.Checked)
    End Sub

    <Fact>
    Public Sub FrequencyFollowsTheSliderAndTheTextBox()
        ConnectDevice()
        ' Slider value 20000 shows as "20000.0", with one decimal.
        Slide(20000)
        Assert.Equal("20000.0", form.textFreq.Text)
        ' Leaving the box as the slider set it keeps the slider's frequency.
        Enter(form.textFreq, form.textFreq.Text)
        Assert.Equal(20000, form.trackFreq.Value)

        Enter(form.textFreq, "30000")
        Assert.Equal(30000, form.trackFreq.Value)
        Assert.Equal("30000.0", form.textFreq.Text)
        ' "49" is refused and the text goes back to 30000.0; "fast" leaves the slider at 30000.
        Enter(form.textFreq, "49")
        Assert.Equal("30000.0", form.textFreq.Text)
        Enter(form.textFreq, "fast")
        Assert.Equal(30000, form.trackFreq.Value)
    End Sub

    <Fact>
    Public Sub InputCountCarriesAcrossTheSixteenBitWrapAndClears()
        ConnectDevice()
        ' The fast slider setting pushes the count past 70000 quickly. That is more than 65535, so
        ' the shown count must carry across the 16-bit wrap; the CCW run checks the same going
        ' below -70000.
        Slide(100000)
        form.SpinStart.PerformClick()
        WaitFor(Function() Phase() > 70000)
        form.SpinStop.PerformClick()
        form.ClearCnt.PerformClick()
        Assert.Equal("0", form.textPhase.Text)

        form.CCW_SPIN.PerformClick()
        form.SpinStart.PerformClick()
        WaitFor(Function() Phase() < -70000)
    End Sub

    <Fact>
    Public Sub AlarmRefusesStartUntilReset()
        ' Set before connecting so the device reports an alarm from the first tick.
        Environment.SetEnvironmentVariable("TWXA_ALARM", "1")
        ConnectDevice()
        WaitFor(Function() form.ALARM_ON.Checked)
        form.SpinStart.PerformClick()
        ' Start is refused with exactly one message, and SpinStop stays disabled.
        Assert.Equal({"アラームを解除してください"}, messages)
        Assert.False(form.SpinStop.Enabled)

        form.AlarmReset.PerformClick()
        WaitFor(Function() form.ALARM_OFF.Checked)
        form.SpinStart.PerformClick()
        Assert.True(form.SpinStop.Enabled)
    End Sub

    <Fact>
    Public Sub EnterInABoxCommitsItAndMovesOn()
        ConnectDevice()
        form.textFreq.Focus()
        form.textFreq.Text = "30000"
        ' ChrW(13) is the Enter key; the handler moves focus away, which commits the value just as
        ' leaving the box does.
        Raise(form.textFreq, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Application.DoEvents()
        Assert.False(form.textFreq.Focused)
        Assert.Equal(30000, form.trackFreq.Value)
    End Sub

    <Fact>
    Public Sub ADeviceErrorDisconnectsWithItsStatus()
        ConnectDevice()
        ' Closing the handle behind the form's back makes its next device call fail on a Timer1
        ' tick. The form then shows the returned status and clears its handle.
        TWXA_Close(Device())
        WaitFor(Function() form.Connect.Enabled)
        Assert.Equal({"エラーが発生しました:TW_STATUS=00000001"}, messages)
        Assert.Equal(IntPtr.Zero, Device())
    End Sub

End Class
