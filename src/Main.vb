' Configures a serial display device from one form and streams a trackbar value to it. The user
' picks a port and baud rate and opens the port. Then they can read or write the device's speed
' code, decimal-point position and station number, or restore defaults. Each exchange builds a
' frame in outByte that starts with byte 2 and ends with byte 3, passes it to SendData, and then
' inspects inByte, which SendData sizes to the reply it collected. openStatus and closeStatus
' switch which controls are usable, and the port, speed and window position persist in application
' settings between runs.
Imports System.IO.Ports
Imports System.Threading

Public Class Main
    ''' <summary>
    ''' Stays Nothing until btnRun_Click first runs; if Open fails there, it holds an unopened port,
    ''' so every caller checks both Nothing and IsOpen before sending.
    ''' </summary>
    Public WithEvents RS232 As SerialPort
    ''' <summary>
    ''' Written only by SendData: sized to the exact reply, or emptied on failure, so callers judge
    ''' the outcome by its length.
    ''' </summary>
    Dim inByte() As Byte        ' Receive Buffer
    ''' <summary>
    ''' Rebuilt with ReDim by each exchange, so its length always equals the frame being sent.
    ''' </summary>
    Dim outByte() As Byte       ' Transmite Buffer

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim sPorts() As String

        'form-points
        Text = "CALRIBEX-ASC 串口數值顯示器 " & String.Format("v{0}", My.Application.Info.Version.ToString)
        ' Restores only the saved top-left corner and keeps the designer's width and height.
        SetBounds(My.Settings.FormX, My.Settings.FormY, Width, Height)
        'com port list
        sPorts = IO.Ports.SerialPort.GetPortNames()
        For Each sPort As String In sPorts
            cboCom.Items.Add(sPort)
        Next
        cboCom.Sorted = True
        ' Assigning Text shows the saved port even when it is not among the ports currently
        ' listed.
        cboCom.Text = My.Settings.ComPort
        cboComSpeed.Text = My.Settings.ComSpeed

        ' Station numbers are limited to 0..255 because btnSave sends the station as a single
        ' byte.
        For i = 0 To 255 '0~255
            cboStation.Items.Add(i)
        Next
        'scroll bar
        tkbData.Maximum = 99999         '設定水平軸最高為99999
        tkbData.Minimum = -9999         '設定水平軸最低為-9999
        tkbData.Value = 0               '設置初值為0

        ' Starts in the closed state, so the exchange buttons stay disabled until a port opens.
        Call closeStatus()
    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        My.Settings.FormX = Location.X
        My.Settings.FormY = Location.Y
        My.Settings.ComPort = cboCom.Text
        My.Settings.ComSpeed = cboComSpeed.Text
        My.Settings.Save()
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Try
            ' The baud rate is converted from the combo text, so empty or non-numeric text fails
            ' here and is reported by the Catch; framing is fixed at 8 data bits, no parity, one
            ' stop bit.
            RS232 = New SerialPort(cboCom.Text, cboComSpeed.Text, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One)
            RS232.Open()
            Call openStatus()
            ' Clears values shown for any previously read device so they cannot be written to the
            ' newly opened one.
            cboSpeed.Text = ""
            cboPoint.Text = ""
            cboStation.Text = ""
            ' Sends the current label value at once, so the device shows it without waiting for a
            ' trackbar move.
            Call Bar232()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "開啟通訊埠", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Try
            ' Only an open port is released; closeStatus runs either way so the controls return to
            ' the closed state.
            If RS232 IsNot Nothing AndAlso RS232.IsOpen Then
                RS232.Dispose()
                RS232.Close()
            End If
            Call closeStatus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "關閉通訊埠", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        If RS232 Is Nothing OrElse Not RS232.IsOpen Then
            MessageBox.Show("通訊埠尚未開啟 !!", "傳送", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        '----------------------------------------------------------------------------------
        Try
            cboSpeed.Text = ""
            cboPoint.Text = ""
            cboStation.Text = ""
            '設定傳輸資料
            ReDim outByte(2)
            outByte(0) = 2          'STX
            outByte(1) = &H3F       '?
            outByte(2) = 3          'End
            ' Waits at most 500 ms overall and treats 100 ms without new bytes as the end of the
            ' reply.
            SendData(outByte, 500, 100)

            ' A valid reply is exactly five bytes: 2, speed code, point code, station, 3.
            If inByte.Length = 5 Then
                If inByte(0) = &H2 And inByte(4) = &H3 Then
                    ' Byte.ToString gives the decimal value, so a raw byte 2 matches "2" while an
                    ' ASCII '2' (50) falls to Case Else; a reply 2,2,1,5,3 shows 9600, point 1,
                    ' station 5.
                    Select Case inByte(1).ToString
                        Case "0"
                            cboSpeed.Text = "2400"
                        Case "1"
                            cboSpeed.Text = "4800"
                        Case "2"
                            cboSpeed.Text = "9600"
                        Case "3"
                            cboSpeed.Text = "19200"
                        Case "4"
                            cboSpeed.Text = "38400"
                        Case "5"
                            cboSpeed.Text = "57600"
                        Case "6"
                            cboSpeed.Text = "115200"
                        Case Else
                            cboSpeed.Text = ""
                    End Select

                    ' Point codes 0..4 are shown as the same digit; any other code clears the
                    ' field.
                    Select Case inByte(2).ToString
                        Case "0"
                            cboPoint.Text = "0"
                        Case "1"
                            cboPoint.Text = "1"
                        Case "2"
                            cboPoint.Text = "2"
                        Case "3"
                            cboPoint.Text = "3"
                        Case "4"
                            cboPoint.Text = "4"
                        Case Else
                            cboPoint.Text = ""
                    End Select
                    cboStation.Text = inByte(3).ToString()
                    MessageBox.Show("顯示器，讀取完畢 !!", "讀取參數", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("顯示器，通訊回應字串不正確 !!", "讀取參數", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' Every other length, including the empty reply left by a timeout or error, lands
                ' here.
                MessageBox.Show("顯示器，無法連線，通訊愈時 !!", "讀取參數", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "讀取參數", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' All three fields must be filled, by a read or by choosing from the lists, before
        ' anything is sent.
        If cboSpeed.Text = "" Then
            MessageBox.Show("【傳輸速率】沒有資料 !!", "傳輸速率", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If cboPoint.Text = "" Then
            MessageBox.Show("【小數點位置】沒有資料 !!", "小數點位置", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If cboStation.Text = "" Then
            MessageBox.Show("【站號】沒有資料 !!", "站號", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Confirmation comes before the port check, so an unopened port is reported only after the
        ' user says yes.
        Dim result As MsgBoxResult = MsgBox("寫入參數 !!", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "寫入參數")
        If result = MsgBoxResult.No Then
            Exit Sub
        End If

        If RS232 Is Nothing OrElse Not RS232.IsOpen Then
            MessageBox.Show("通訊埠尚未開啟 !!", "傳送", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            '設定傳輸資料
            ReDim outByte(5)
            outByte(0) = 2                              'STX
            outByte(1) = &H3D                           '=
            ' The list position is sent, not the text; with nothing selected SelectedIndex is -1,
            ' CByte throws, and the Catch reports it.
            outByte(2) = CByte(cboSpeed.SelectedIndex)     '0~6
            outByte(3) = CByte(cboPoint.SelectedIndex)     '0~4
            ' The station text is converted directly, e.g. "12" becomes byte 12; text above 255 or
            ' non-numeric throws and is reported below.
            outByte(4) = CByte(cboStation.Text)         '0~255
            outByte(5) = 3                              'End
            SendData(outByte, 500, 100)

            ' Success is a single acknowledgement byte 6; a longer reply counts as wrong, not as a
            ' timeout.
            If inByte.Length = 1 Then
                If inByte(0) = &H6 Then
                    MessageBox.Show("參數寫入完成 !!", "寫入參數", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("【寫入參數】通訊回應字串不正確 !!", "寫入參數", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("【寫入參數】通訊愈時 !!", "寫入參數，", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "寫入參數，", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Dim result As MsgBoxResult = MsgBox("顯示器，將恢復出廠預設值 !!", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "恢復出廠值")
        If result = MsgBoxResult.No Then
            Exit Sub
        End If

        If RS232 Is Nothing OrElse Not RS232.IsOpen Then
            MessageBox.Show("通訊埠尚未開啟 !!", "傳送", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            '設定傳輸資料
            ReDim outByte(5)
            ' Defaults use the same write frame with fixed values: speed code 2 (shown as 9600 by
            ' btnRead), point 0, station 0.
            outByte(0) = 2          'STX
            outByte(1) = &H3D       '=
            outByte(2) = 2          '0~6
            outByte(3) = 0          '0~4
            outByte(4) = 0          '0~255
            outByte(5) = 3          'End
            SendData(outByte, 500, 100)
            '----------------------------------------------------------------
            If inByte.Length = 1 Then
                If inByte(0) = &H6 Then
                    ' Cleared after the acknowledgement so values read before the reset cannot be
                    ' saved back by mistake.
                    cboSpeed.Text = ""
                    cboPoint.Text = ""
                    cboStation.Text = ""
                    MessageBox.Show("出廠預設值寫入完成 !!", "恢復出廠值", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("寫入出廠預設值，通訊回應字串不正確 !!", "恢復出廠值", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("寫入出廠預設值，通訊愈時 !!", "恢復出廠值", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "恢復出廠值", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Dim f As New About
        f.ShowDialog()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Closed state: port settings and Run are usable, every device command is disabled.
    ''' </summary>
    Private Sub closeStatus()
        GBox.Enabled = False
        btnRead.Enabled = False
        btnSave.Enabled = False
        btnReset.Enabled = False
        btnAbout.Enabled = True
        cboCom.Enabled = True
        cboComSpeed.Enabled = True
        btnRun.Enabled = True
        btnStop.Enabled = False
        btnExit.Focus()
    End Sub

    ''' <summary>
    ''' Open state is the exact inverse for the port, command and Run/Stop controls; About stays
    ''' enabled in both.
    ''' </summary>
    Private Sub openStatus()
        GBox.Enabled = True
        btnRead.Enabled = True
        btnSave.Enabled = True
        btnReset.Enabled = True
        btnAbout.Enabled = True
        cboCom.Enabled = False
        cboComSpeed.Enabled = False
        btnRun.Enabled = False
        btnStop.Enabled = True
        btnExit.Focus()
    End Sub

    ''' <summary>
    ''' Re-enumerates ports on every click so newly attached adapters appear; Sorted, set at load,
    ''' keeps the list ordered.
    ''' </summary>
    Private Sub cboCom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCom.Click
        Dim sPorts() As String

        cboCom.Items.Clear()
        sPorts = SerialPort.GetPortNames()
        For Each sPort As String In sPorts
            cboCom.Items.Add(sPort)
        Next
    End Sub

    ''' <summary>
    ''' Replacing the typed character with a null char keeps keyboard typing from changing the
    ''' field, leaving list selection and btnRead to set its value.
    ''' </summary>
    Private Sub cboSpeed_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSpeed.KeyPress
        e.KeyChar = ChrW(0)
    End Sub

    Private Sub cboPoint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPoint.KeyPress
        e.KeyChar = ChrW(0)
    End Sub

    Private Sub cboStation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboStation.KeyPress
        e.KeyChar = ChrW(0)
    End Sub

    ''' <summary>
    ''' Sends sBuf, waits for the reply, and leaves it in inByte; the callers check the port is open
    ''' beforehand.
    ''' </summary>
    Public Sub SendData(ByVal sBuf() As Byte, ByVal TimeOut As Integer, ByVal Delay As Integer)
        'sBuf為傳送出去的資料，timeout為設定連線時間上限，Delay為設定資料接收的時間間隔
        Dim StartT As Integer
        StartT = Environment.TickCount
        Try
            ' Drops unread bytes first, so inByte holds only the reply to this frame.
            RS232.DiscardInBuffer()
            RS232.Write(sBuf, 0, sBuf.Length)
            Do
                ' Once bytes appear, the count is sampled, then resampled after Delay; e.g. 5
                ' bytes at 40 ms, still 5 at 140 ms, ends the wait, while a still-growing count
                ' keeps looping until TimeOut.
                If RS232.BytesToRead > 0 Then
                    Dim n As Integer = RS232.BytesToRead
                    Thread.Sleep(Delay)   '停在一個時間間隔
                    If n = RS232.BytesToRead Then
                        Exit Do
                    End If
                End If
                ' Pumping messages keeps the form painting during the wait; the 10 ms sleep limits
                ' polling.
                Application.DoEvents()
                Thread.Sleep(10)
            Loop Until (Environment.TickCount - StartT) > TimeOut

            ' Sizes inByte to exactly the bytes received. When nothing arrived, inByte becomes
            ' empty, and callers report that as a timeout.
            ' Mono's SerialPort.Read waits for data even when asked for no bytes, so an empty
            ' reply is not read.
            ReDim inByte(RS232.BytesToRead - 1)
            If inByte.Length > 0 Then RS232.Read(inByte, 0, inByte.Length) '將讀出資料放入inByte中
        Catch ex As Exception
            ' A failed exchange leaves no reply, so callers do not take the previous one as fresh.
            ReDim inByte(-1)
            MessageBox.Show(ex.Message, "通訊異常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Busy-waits DT milliseconds while still pumping messages, so the form stays responsive.
    ''' </summary>
    Public Sub TimeDelay(ByVal DT As Integer)
        Dim StartT As Integer

        StartT = Environment.TickCount
        While (Environment.TickCount - StartT) < DT
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' The label follows the bar while dragging; the value is sent only on release or key events,
    ''' not on each scroll step.
    ''' </summary>
    Private Sub tkbData_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tkbData.Scroll
        lblData.Text = tkbData.Value.ToString()
    End Sub

    Private Sub tkbData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tkbData.MouseUp
        Call Me.Bar232()
    End Sub

    Private Sub tkbData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tkbData.KeyDown
        ' Key down and key up each call Bar232, so one keystroke sends the label text twice.
        Call Me.Bar232()
    End Sub

    Private Sub tkbData_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tkbData.KeyUp
        Call Me.Bar232()
    End Sub

    Private Sub tkbData_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkbData.ValueChanged
    End Sub

    ''' <summary>
    ''' Streams the label value to the device; reached on port open and on trackbar mouse-up and key
    ''' events.
    ''' </summary>
    Public Sub Bar232()
        If RS232 Is Nothing OrElse Not RS232.IsOpen Then
            MessageBox.Show("通訊埠尚未開啟 !!", "傳送", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        RS232.DiscardInBuffer()
        ' Writes the label's characters through the port's encoding, with no start or end byte and
        ' no reply awaited.
        RS232.Write(lblData.Text)
    End Sub
End Class
