' Drives a motor controller through the TWXA device API. The form connects to one device by number
' or by LAN address, programs timer 2 as a two-phase counter and timer 0 as a PWM pulse source,
' and sets output port bits for resolution, current, direction and alarm reset. All handlers share
' the device handle m_hDev, where IntPtr.Zero means disconnected; device handlers return early on
' Zero, and a failing call leads to Disconnect_Click, which closes and zeroes it. Timer1_Tick
' polls the device while connected: it extends the 16-bit encoder count into a running phase,
' stops a run when pulse output ends or an alarm appears, and mirrors the alarm and motor inputs.
' UpdateControlEnable keeps the enabled controls in step with the connected and running states.
Imports System.Threading

Public Class Form1

    ' デバイスハンドル
    Private m_hDev As IntPtr
    ' フラグ関連
    Private m_flgStart As Boolean
    ' 現在位相関連
    Private m_lnPhase As Integer
    ''' <summary>
    ''' m_lnPhase only ever holds whole multiples of 65536, since it starts at 0 and changes by
    ''' ±65536, and it carries the wrap count. m_wnLastCnt keeps the raw 16-bit timer 2 count seen
    ''' at the previous tick. The displayed phase combines the two.
    ''' </summary>
    Private m_wnLastCnt As UInt16
    ' 制御パルス数、制御周波数
    Private m_Freq As Integer
    ''' <summary>
    ''' m_Num is the pulse count for counted runs and is kept at 1 or more by textNum_Leave. m_Freq
    ''' stays within 50 to 100000 when it is entered as text.
    ''' </summary>
    Private m_Num As Integer

    Private Sub Form1_load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_hDev = IntPtr.Zero
        m_flgStart = False
        m_lnPhase = 0
        m_wnLastCnt = 0
        ' This is also the frequency Disconnect_Click passes when it zeroes the PWM channels,
        ' until UpdatePwmParam or textFreq_Leave replaces it.
        m_Freq = 10000
        m_Num = 1
    End Sub

    Private Sub Connect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Connect.Click
        If Not m_hDev = IntPtr.Zero Then
            Return
        End If

        Dim nDeviceNumber As Integer
        ' TryParse rejects non-numeric text first, so the 0 to 65535 check below only sees parsed
        ' values.
        If Not Int32.TryParse(textNumber.Text, nDeviceNumber) Then
            MsgBox("装置番号に数値を入力してください", MsgBoxStyle.Critical)
            Return
        ElseIf nDeviceNumber < 0 Or nDeviceNumber > 65535 Then
            MsgBox("装置番号は0-65535の範囲で入力してください", MsgBoxStyle.Critical)
            Return
        End If

        Dim wStatus As Integer = TWXA_Open(m_hDev, nDeviceNumber, TWXA_OPEN_OPT.ANY_DEVICE Or TWXA_OPEN_OPT.LIST_UPDATE)

        ' A zero status alone is not accepted; a Zero handle also counts as failure, because every
        ' other handler reads Zero as disconnected.
        If Not wStatus = 0 Or m_hDev = IntPtr.Zero Then
            MsgBox("デバイスの接続に失敗しました", MsgBoxStyle.Critical)
            Return
        End If

        wStatus = TWXA_Initialize(m_hDev, TWXA_INIT_OPT.ALL)
        If Not wStatus = 0 Then
            ' The handle is already open at this point, so Disconnect_Click is still needed to
            ' close and zero it.
            Disconnect_Click(Nothing, Nothing)
            MsgBox("デバイスの初期化に失敗しました", MsgBoxStyle.Critical)
            Return
        End If

        Try
            ' Timer 2 counts the two-phase input. Its hardware count and the phase fields are set
            ' to zero together, which gives Timer1_Tick a matching baseline for its wrap
            ' detection.
            wStatus = TWXA_TimerSetMode(m_hDev, TWXA_TIMER_BITS_NAME.TIMER2, _
                                        TWXA_TIMER_MODE.COUNT_2PHASE)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

            wStatus = TWXA_TimerSetCnt(m_hDev, TWXA_TIMER_BITS_NAME.TIMER2, 0)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

            textPhase.Text = "0"
            m_lnPhase = 0
            m_wnLastCnt = 0

            wStatus = TWXA_TimerStart(m_hDev, TWXA_TIMER_BITS.TIMER2)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If
        Catch ex As Exception
            ' After this path the handle is Zero again, so the lines after the Try show the
            ' disconnected layout, and each tick returns at once.
            Disconnect_Click(Nothing, Nothing)
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        UpdateControlEnable()
        Timer1.Enabled = True

    End Sub

    Private Sub AddressConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddressConnect.Click
        If Not m_hDev = IntPtr.Zero Then
            Return
        End If

        ' Same open, initialize and timer 2 sequence as Connect_Click, but the device is located
        ' over LAN by the address text, which is passed as typed.
        Dim wStatus As Integer = TWXA_OpenByAddress(m_hDev, textAddress.Text, TWXA_OPEN_OPT.IF_LAN Or TWXA_OPEN_OPT.TYPE_ANY)
        If Not wStatus = 0 Or m_hDev = IntPtr.Zero Then
            MsgBox("デバイスの接続に失敗しました", MsgBoxStyle.Critical)
            Return
        End If

        wStatus = TWXA_Initialize(m_hDev, TWXA_INIT_OPT.ALL)
        If Not wStatus = 0 Then
            Disconnect_Click(Nothing, Nothing)
            MsgBox("デバイスの初期化に失敗しました", MsgBoxStyle.Critical)
            Return
        End If

        Try
            wStatus = TWXA_TimerSetMode(m_hDev, TWXA_TIMER_BITS_NAME.TIMER2, TWXA_TIMER_MODE.COUNT_2PHASE)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

            wStatus = TWXA_TimerSetCnt(m_hDev, TWXA_TIMER_BITS_NAME.TIMER2, 0)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

            textPhase.Text = "0"
            m_lnPhase = 0
            m_wnLastCnt = 0

            wStatus = TWXA_TimerStart(m_hDev, TWXA_TIMER_BITS.TIMER2)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If
        Catch ex As Exception
            Disconnect_Click(Nothing, Nothing)
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        UpdateControlEnable()
        Timer1.Enabled = True
    End Sub

    Private Sub Disconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Disconnect.Click
        If m_hDev = IntPtr.Zero Then
            Return
        End If

        Dim wStatus As Integer
        ' The outputs are quieted before closing: channels 0 to 2 get duty 0 at the last known
        ' frequency, then all timers stop.
        Try
            Dim dbFreq As Double = m_Freq

            Dim chNo As Integer
            For chNo = 0 To 2
                Dim dbDuty As Double = 0.0
                Dim dbPhase As Double = 0.0
                wStatus = TWXA_TimerSetPwm(m_hDev, chNo, dbFreq, dbDuty, dbPhase)
                If Not wStatus = 0 Then
                    Throw New ApplicationException(GetErrMsg(wStatus))
                End If
            Next

            wStatus = TWXA_TimerStop(m_hDev, TWXA_TIMER_BITS.TIMER_ALL)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

        Catch ex As Exception
            ' Errors here are only written to debug output; the close and zeroing below still run,
            ' so Disconnect_Click always ends disconnected.
            Debug.WriteLine(String.Format("Disconnect_Click Error : TW_STATUS={0:X8}", wStatus))
        End Try

        ' Zeroing m_hDev is what every other handler tests. Clearing m_flgStart and Timer1 stops
        ' the polling of the closed handle.
        TWXA_Close(m_hDev)
        m_hDev = IntPtr.Zero

        m_flgStart = False
        Timer1.Enabled = False

        UpdateControlEnable()

    End Sub

    Private Sub CloseBtn_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If m_hDev = IntPtr.Zero Then
            Return
        End If

        Dim byAlarm As Byte
        Try
            ' Pulse and status checks run only during a run started by SpinStart_Click; the phase
            ' and input reads below run on every tick while connected.
            If m_flgStart Then
                If chkEnableNum.Checked Then
                    Dim nSetPulse As UInteger
                    Dim wStatus1 As Integer = TWXA_TimerReadNumOfPulse(m_hDev, TWXA_TIMER_BITS_NAME.TIMER0, nSetPulse)
                    If Not wStatus1 = 0 Then
                        Throw New ApplicationException(GetErrMsg(wStatus1))
                    End If

                    ' Shows m_Num minus the value read from timer 0; for example, m_Num 100 and a
                    ' read of 30 show 70.
                    nSetPulse = CType(m_Num - nSetPulse, UInteger)
                    textCur.Text = nSetPulse.ToString

                End If
                '制御パルス数分のパルス出力が終了していたら、パルス出力を停止する

                Dim nStatus As Integer
                Dim wStatus As Integer = TWXA_TimerReadStatus(m_hDev, nStatus)
                If Not wStatus = 0 Then
                    Throw New ApplicationException(GetErrMsg(wStatus))
                End If

                ' When bit 0 of the timer status is clear, output is taken as finished, and the
                ' run is stopped the same way as by pressing SpinStop.
                If (nStatus And &H1) = 0 Then
                    SpinStop_Click(Nothing, Nothing)
                End If

            End If

            Dim wNewPhase As UInt16
            Dim wStatus2 As Integer = TWXA_TimerReadCnt(m_hDev, TWXA_TIMER_BITS_NAME.TIMER2, wNewPhase)

            If Not wStatus2 = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus2))
            End If

            If Not m_wnLastCnt = wNewPhase Then
                ' A change of more than half the 16-bit range (&H8000) between ticks is read as a
                ' wrap. For example, going from 65530 to 5 is a drop of 65525, so m_lnPhase gains
                ' 65536; rising from 5 to 65530 subtracts 65536. Ticks must therefore arrive
                ' before the counter moves 32768 counts.
                If m_wnLastCnt > wNewPhase And (CInt(m_wnLastCnt) - CInt(wNewPhase)) > &H8000 Then
                    m_lnPhase += 65536
                End If
                If m_wnLastCnt < wNewPhase And (CInt(wNewPhase) - CInt(m_wnLastCnt)) > &H8000 Then
                    m_lnPhase -= 65536
                End If
                Dim lnWork As Integer
                ' And binds tighter than Or, so this keeps the upper 16 bits of m_lnPhase and puts
                ' the raw count in the low 16 bits. With m_lnPhase at 65536 and a count of 5 it
                ' shows 65541; with -65536 and 65530 it shows -6.
                lnWork = m_lnPhase And &HFFFF0000 Or (wNewPhase And &HFFFF)
                textPhase.Text = lnWork.ToString
                m_wnLastCnt = wNewPhase
            End If

            ' PIa is read here but evaluated after the Try, so the indicators are updated only
            ' when every read in the tick succeeded.
            Dim wStatus3 As Integer = TWXA_PortRead(m_hDev, TWXA_RPORT.PIa, byAlarm)
            If Not wStatus3 = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus3))
            End If

        Catch ex As Exception
            ' Disconnect_Click turns Timer1 off before the message box opens, so a failing device
            ' shows the error once rather than on every tick.
            Disconnect_Click(Nothing, Nothing)
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return
        End Try

        ' Bit 0 of PIa low means alarm.
        If (byAlarm And &H1) = 0 Then
            ALARM_ON.Checked = True
            ' An alarm stops an active run at once; SpinStart_Click also refuses to start while
            ' this bit is low.
            If m_flgStart Then
                SpinStop_Click(Nothing, Nothing)
            End If
        Else
            ALARM_OFF.Checked = True
        End If

        ' Bit 1 low selects MOTOR_ON, read the same low-active way as bit 0.
        If (byAlarm And &H2) = 0 Then
            MOTOR_ON.Checked = True
        Else
            MOTOR_OFF.Checked = True
        End If

    End Sub

    Private Sub RESOLVE1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RESOLVE1.CheckedChanged
        If m_hDev = IntPtr.Zero Then
            Return
        End If

        ' RESOLVE1 and RESOLVE10 pass the same fourth argument, 2, and differ only in the third (0
        ' versus 2), so they drive the same POd bit to opposite values. The handler does not test
        ' Checked, so it writes on every change of the control.
        Dim wStatus As Integer = TWXA_PortWrite(m_hDev, TWXA_WPORT.POd, 0, 2)
        If Not wStatus = 0 Then
            Disconnect_Click(Nothing, Nothing)
            MsgBox(GetErrMsg(wStatus), MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub RESOLVE10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RESOLVE10.CheckedChanged
        If m_hDev = IntPtr.Zero Then
            Return
        End If

        Dim wStatus As Integer = TWXA_PortWrite(m_hDev, TWXA_WPORT.POd, 2, 2)
        If Not wStatus = 0 Then
            Disconnect_Click(Nothing, Nothing)
            MsgBox(GetErrMsg(wStatus), MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub CURRENT_ON_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CURRENT_ON.CheckedChanged
        If m_hDev = IntPtr.Zero Then
            Return
        End If

        ' CURRENT_ON writes 0 under 4 and CURRENT_OFF writes 4. SpinStart is enabled only after a
        ' successful write, matching UpdateControlEnable, which enables it only while CURRENT_ON
        ' is checked.
        Dim wStatus As Integer = TWXA_PortWrite(m_hDev, TWXA_WPORT.POd, 0, 4)
        If Not wStatus = 0 Then
            Disconnect_Click(Nothing, Nothing)
            MsgBox(GetErrMsg(wStatus), MsgBoxStyle.Critical)
            Return
        End If

        SpinStart.Enabled = True

    End Sub

    Private Sub CURRENT_OFF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CURRENT_OFF.CheckedChanged
        If m_hDev = IntPtr.Zero Then
            Return
        End If

        Dim wStatus As Integer = TWXA_PortWrite(m_hDev, TWXA_WPORT.POd, 4, 4)
        If Not wStatus = 0 Then
            Disconnect_Click(Nothing, Nothing)
            MsgBox(GetErrMsg(wStatus), MsgBoxStyle.Critical)
            Return
        End If

        ' With the current setting off, SpinStart stays unavailable.
        SpinStart.Enabled = False

    End Sub

    Private Sub SpinStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpinStart.Click
        If m_hDev = IntPtr.Zero Then
            Return
        End If

        Try
            '00h番地に対するリード
            Dim byAlarm As Byte
            ' The alarm check comes first: if bit 0 of PIa is low, the method returns before any
            ' output or timer is touched, and m_flgStart stays False.
            Dim wStatus As Integer = TWXA_PortRead(m_hDev, TWXA_RPORT.PIa, byAlarm)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If
            If ((byAlarm And &H1) = 0) Then
                MsgBox("アラームを解除してください", MsgBoxStyle.Exclamation)
                Return
            End If

            '回転方向設定
            If CW_SPIN.Checked Then
                ' Direction is POd bit 7 (1 << 7 = 128), which is set for CW and cleared in the
                ' other branch.
                wStatus = TWXA_PortWrite(m_hDev, TWXA_WPORT.POd, 1 << 7, 1 << 7)
                If Not wStatus = 0 Then
                    Throw New ApplicationException(GetErrMsg(wStatus))
                End If
                '反対側の方向ビット用のBIT7をOFFにしておく
            ElseIf CCW_SPIN.Enabled Then
                wStatus = TWXA_PortWrite(m_hDev, TWXA_WPORT.POd, 0, 1 << 7)
                If Not wStatus = 0 Then
                    Throw New ApplicationException(GetErrMsg(wStatus))
                End If
            End If

            'タイマー0をpwmモードにする
            wStatus = TWXA_TimerSetMode(m_hDev, TWXA_TIMER_BITS_NAME.TIMER0, TWXA_TIMER_MODE.PWM)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

            'パルス数制御を行う場合は、パルス数の設定
            If chkEnableNum.Checked Then
                ' With pulse counting on, timer 0 is loaded with m_Num before it starts;
                ' Timer1_Tick then shows the progress and stops the run when status bit 0 clears.
                wStatus = TWXA_TimerSetNumOfPulse(m_hDev, TWXA_TIMER_BITS_NAME.TIMER0, m_Num)
                If Not wStatus = 0 Then
                    Throw New ApplicationException(GetErrMsg(wStatus))
                End If
            End If

            ' Cleared before output begins so the display does not carry the previous run's count.
            textCur.Text = "0"

            '現在の制御周期で、PWM出力を開始する
            UpdatePwmParam()

            'タイマー0をスタートさせる
            wStatus = TWXA_TimerStart(m_hDev, TWXA_TIMER_BITS.TIMER0)
            ' Timer 0 starts only after its mode, pulse count and PWM parameters (trackbar
            ' frequency, duty 0.5) are in place.
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

        Catch ex As Exception
            Disconnect_Click(Nothing, Nothing)
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return
        End Try

        ' m_flgStart is set only on success, so Timer1_Tick never monitors a run whose start
        ' failed. UpdateControlEnable(True) locks the settings that must not change during a run.
        m_flgStart = True
        UpdateControlEnable(True)

    End Sub

    Private Sub SpinStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpinStop.Click
        ' Cleared first so Timer1_Tick drops its run checks even if a call below fails. This
        ' method is also called from Timer1_Tick, at the end of pulse output and on alarm.
        m_flgStart = False

        Try
            '出力OFF・方向OFF
            Dim wStatus As Integer = TWXA_PortWrite(m_hDev, TWXA_WPORT.POf, 0, &HFF)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

            'タイマー0を停止する
            wStatus = TWXA_TimerSetMode(m_hDev, TWXA_TIMER_BITS_NAME.TIMER0, TWXA_TIMER_MODE.DISABLE)
            ' Timer 0 is put into DISABLE mode; SpinStart_Click sets PWM mode again before each
            ' run.
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

            'パルス出力中のレベルは変更しない
            wStatus = TWXA_TimerSetLevel(m_hDev, 0)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If
        Catch ex As Exception
            Disconnect_Click(Nothing, Nothing)
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return
        End Try

        ' Returns to the idle layout, which re-enables SpinStart only when CURRENT_ON is checked.
        UpdateControlEnable()
    End Sub

    Private Sub chkEnableNum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableNum.CheckedChanged
        ' Re-evaluates whether textCur and textNum are enabled.
        UpdateControlEnable()
    End Sub

    Private Sub trackFreq_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trackFreq.Scroll
        ' trackFreq is disabled while disconnected, so this runs only with an open handle; the new
        ' frequency reaches timer 0 at once, whether a run is active or not.
        UpdatePwmParam()
    End Sub

    Private Sub ClearCnt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearCnt.Click
        If m_hDev = IntPtr.Zero Then
            Return
        End If

        'PULSEIN0
        Dim wStatus As Integer = TWXA_TimerSetCnt(m_hDev, TWXA_TIMER_BITS_NAME.TIMER2, 0)
        If Not wStatus = 0 Then
            Disconnect_Click(Nothing, Nothing)
            MsgBox(GetErrMsg(wStatus), MsgBoxStyle.Critical)
        End If
        ' The phase fields are cleared together with the hardware count, so the next tick starts
        ' from a consistent baseline.
        m_lnPhase = 0
        m_wnLastCnt = 0
        textPhase.Text = "0"
    End Sub

    Private Sub AlarmReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlarmReset.Click
        If m_hDev = IntPtr.Zero Then
            Return
        End If

        Dim wStatus As Integer
        Try
            ' Alarm reset is a pulse on POd bit 0: it is set to 1, held for 200 ms, then set back
            ' to 0. The Sleep runs on the UI thread, so the form and Timer1 ticks wait for it.
            wStatus = TWXA_PortWrite(m_hDev, TWXA_WPORT.POd, 1, 1)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If
            Thread.Sleep(200)

            wStatus = TWXA_PortWrite(m_hDev, TWXA_WPORT.POd, 0, 1)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

        Catch ex As Exception
            Disconnect_Click(Nothing, Nothing)
            ' The message uses the status of the last call, which is the one that failed.
            MsgBox(GetErrMsg(wStatus), MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the form with a device open goes through Disconnect_Click, so outputs are zeroed
        ' and the handle is closed.
        If Not m_hDev = IntPtr.Zero Then
            Disconnect_Click(Nothing, Nothing)
        End If
    End Sub

    Private Function GetErrMsg(ByVal err As Integer) As String
        ' The status is shown as eight hex digits; for example, 5 gives 00000005 and -1 gives
        ' FFFFFFFF.
        Return (String.Format("エラーが発生しました:TW_STATUS={0:X8}", err))
    End Function

    ''' <summary>
    ''' The layout comes from m_hDev and startFlg. Disconnected enables only the connection inputs.
    ''' Running (startFlg True) keeps SpinStop but locks direction, resolution, current, pulse count
    ''' and alarm reset. Idle unlocks them. A call without an argument gives the idle layout.
    ''' </summary>
    Private Sub UpdateControlEnable(Optional ByVal startFlg As Boolean = False)
        If Not m_hDev = IntPtr.Zero Then
            Connect.Enabled = False
            AddressConnect.Enabled = False
            Disconnect.Enabled = True

            textNumber.Enabled = False
            textAddress.Enabled = False

            If startFlg = True Then
                CW_SPIN.Enabled = False
                CCW_SPIN.Enabled = False
                RESOLVE1.Enabled = False
                RESOLVE10.Enabled = False
                CURRENT_ON.Enabled = False
                CURRENT_OFF.Enabled = False
                SpinStart.Enabled = False
                SpinStop.Enabled = True
                chkEnableNum.Enabled = False
                textNum.ReadOnly = True
                AlarmReset.Enabled = False

            Else
                CW_SPIN.Enabled = True
                CCW_SPIN.Enabled = True
                RESOLVE1.Enabled = True
                RESOLVE10.Enabled = True
                CURRENT_ON.Enabled = True
                CURRENT_OFF.Enabled = True
                If CURRENT_ON.Checked = True Then
                    SpinStart.Enabled = True
                Else
                    SpinStart.Enabled = False
                End If

                SpinStop.Enabled = False
                chkEnableNum.Enabled = True
                textNum.ReadOnly = False
                AlarmReset.Enabled = True
            End If

            ' In both connected layouts, textCur and textNum follow chkEnableNum; textNum is also
            ' ReadOnly during a run.
            If chkEnableNum.Checked Then
                textCur.Enabled = True
                textNum.Enabled = True
            Else
                textCur.Enabled = False
                textNum.Enabled = False
            End If

            ' Frequency, phase and the indicators stay enabled during a run, so the frequency can
            ' be changed mid-run.
            trackFreq.Enabled = True
            textFreq.Enabled = True
            MOTOR_ON.Enabled = True
            MOTOR_OFF.Enabled = True

            textPhase.Enabled = True
            ClearCnt.Enabled = True

            ALARM_ON.Enabled = True
            ALARM_OFF.Enabled = True

        Else
            Connect.Enabled = True
            AddressConnect.Enabled = True
            Disconnect.Enabled = False

            textNumber.Enabled = True
            textAddress.Enabled = True

            CW_SPIN.Enabled = False
            CCW_SPIN.Enabled = False
            RESOLVE1.Enabled = False
            RESOLVE10.Enabled = False
            CURRENT_ON.Enabled = False
            CURRENT_OFF.Enabled = False
            SpinStart.Enabled = False
            SpinStop.Enabled = False
            chkEnableNum.Enabled = False
            textCur.Enabled = False
            textNum.Enabled = False
            trackFreq.Enabled = False
            textFreq.Enabled = False
            MOTOR_ON.Enabled = False
            MOTOR_OFF.Enabled = False
            textPhase.Enabled = False
            ClearCnt.Enabled = False
            ALARM_ON.Enabled = False
            ALARM_OFF.Enabled = False
            AlarmReset.Enabled = False
        End If

    End Sub

    '指定された制御周波数でPWMの再設定する
    Private Sub UpdatePwmParam()
        ' The trackbar value is the source of the frequency here; duty 0.5 and phase 0 are fixed.
        Dim dbFreq As Double = trackFreq.Value
        Dim dbDuty As Double = 0.5
        Dim dbPhase As Double = 0.0

        Dim wStatus As Integer = TWXA_TimerSetPwm(m_hDev, TWXA_TIMER_BITS_NAME.TIMER0, dbFreq, dbDuty, dbPhase)
        If Not wStatus = 0 Then
            ' On failure the device is disconnected, and m_Freq and textFreq keep their old
            ' values.
            Disconnect_Click(Nothing, Nothing)
            MsgBox(GetErrMsg(wStatus), MsgBoxStyle.Critical)
            Return
        Else
            ' The text is written with one decimal, so 2500 becomes "2500.0". m_Freq copies the
            ' trackbar so that Disconnect_Click and textFreq_Leave reuse it.
            textFreq.Text = dbFreq.ToString("0.0")
            trackFreq.Value = CInt(dbFreq + 0.5)
            m_Freq = trackFreq.Value
        End If
    End Sub

    '制御パルス数の変更
    Private Sub textNum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles textNum.Leave
        Try
            Dim nNum As Integer
            ' Text that is not a number, or a value below 1, restores the last accepted m_Num
            ' instead of keeping the entry.
            If Not Int32.TryParse(textNum.Text, nNum) Then
                Throw New ApplicationException()
            End If
            If nNum < 1 Then
                Throw New ApplicationException()
            End If
            m_Num = nNum
        Catch ex As Exception
            textNum.Text = m_Num.ToString
        End Try
    End Sub

    ''' <summary>
    ''' The typed value must parse as an integer within 50 to 100000, or m_Freq and its text are
    ''' restored. Because the box shows values such as "10000.0", which Int32.TryParse rejects,
    ''' leaving it without editing takes the fallback and reapplies m_Freq.
    ''' </summary>
    Private Sub textFreq_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles textFreq.Leave
        Try
            Dim nFreq As Integer
            If Not Int32.TryParse(textFreq.Text, nFreq) Then
                Throw New ApplicationException()
            End If
            If nFreq < 50 Or nFreq > 100000 Then
                Throw New ApplicationException()
            End If
            m_Freq = nFreq
        Catch ex As Exception
            textFreq.Text = m_Freq.ToString
        End Try

        ' This runs whether or not the entry was accepted, and reprograms timer 0 with m_Freq at
        ' duty 0.5 and phase 0.5.
        Try
            Dim dbFreq As Double = m_Freq
            Dim dbDuty As Double = 0.5
            Dim dbPhase As Double = 0.5

            Dim wStatus As Integer = TWXA_TimerSetPwm(m_hDev, TWXA_TIMER_BITS_NAME.TIMER0, dbFreq, dbDuty, dbPhase)
            If Not wStatus = 0 Then
                Throw New ApplicationException(GetErrMsg(wStatus))
            End If

        Catch ex As Exception
            Disconnect_Click(Nothing, Nothing)
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return
        End Try

        ' Written back in the same one-decimal format as UpdatePwmParam, so the box and trackFreq
        ' agree.
        textFreq.Text = m_Freq.ToString("0.0")
        trackFreq.Value = m_Freq

    End Sub

    Private Sub text_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                        Handles textNumber.KeyPress, textAddress.KeyPress, textNum.KeyPress, textFreq.KeyPress
        ' Only Enter is handled. It moves focus to the next control in tab order, which fires the
        ' Leave handlers of textNum and textFreq, and Handled stops the key's default processing.
        If Not e.KeyChar = vbCr Then
            Return
        End If
        SelectNextControl(sender, True, True, True, True)
        e.Handled = True
    End Sub

End Class
