' Drives the real Main form on a display. Its port is one end of a pseudo-terminal pair, and the
' test plays the display on the other end, answering as the device would, wrongly, or not at all.
Public Class MainTests
    Implements IDisposable

    ''' <summary>
    ''' socat links one pseudo-terminal to each of these paths; the form's port is set to AppEnd,
    ''' and the test opens DevEnd to play the display.
    ''' </summary>
    Const AppEnd As String = "/tmp/altaren-test-app"
    Const DevEnd As String = "/tmp/altaren-test-dev"
    ''' <summary>
    ''' The constructor writes these settings before the form is created, and
    ''' StartShowsPortsStationsAndSavedChoices expects the form to show them.
    ''' </summary>
    Private ReadOnly settings As ALTAREN.My.MySettings = ALTAREN.My.MySettings.Default
    Private ReadOnly cable As Process
    Private ReadOnly dev As SerialPort
    Private ReadOnly form As ALTAREN.Main

    Public Sub New()
        settings.FormX = 40
        settings.FormY = 30
        settings.ComPort = AppEnd
        settings.ComSpeed = "19200"
        form = New ALTAREN.Main
        ' Old links are removed first, so the wait below passes only once this run's socat has
        ' made DevEnd.
        IO.File.Delete(AppEnd)
        IO.File.Delete(DevEnd)
        ' raw with echo=0 lets bytes pass unchanged in both directions, with nothing echoed back
        ' to the sender.
        cable = Process.Start("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}", AppEnd, DevEnd))
        Do Until IO.File.Exists(DevEnd)
            Threading.Thread.Sleep(20)
        Loop
        ' A read with nothing sent throws after 2 s, which faults the Device task and makes its
        ' Result throw.
        dev = New SerialPort(DevEnd) With {.ReadTimeout = 2000}
        dev.Open()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' RS232 stays Nothing if no test opened it, so it is closed only when present.
        If form.RS232 IsNot Nothing Then form.RS232.Close()
        form.Dispose()
        dev.Close()
        ' ReadFillsBoxesOrReportsBadOrMissingReply kills the cable itself, so it is killed here
        ' only if still running.
        If Not cable.HasExited Then cable.Kill()
        cable.WaitForExit()
    End Sub

    ' Takes the next bytes the program sends and answers them with reply, if any.
    Private Function Device(ByVal reply() As Byte) As Task(Of Byte())
        ' LongRunning gives the blocking read its own thread, so the UI thread can run the click
        ' and the dialog timer meanwhile. Callers start it before the click, so the read is
        ' already waiting. It returns what one Read brings, at most 64 bytes.
        Return Task.Factory.StartNew(Function()
                                         Dim buf(63) As Byte
                                         Dim n As Integer = dev.Read(buf, 0, buf.Length)
                                         If reply IsNot Nothing Then dev.Write(reply, 0, reply.Length)
                                         Return buf.Take(n).ToArray()
                                     End Function, TaskCreationOptions.LongRunning)
    End Function

    ' Runs action, answering each message box it opens with reply and each other dialog with its
    ' accept button; returns their texts in order.
    Private Function Answer(ByVal action As Action, Optional ByVal reply As DialogResult = DialogResult.Yes) As List(Of String)
        Dim texts As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread, so it still runs inside the nested loop of
        ' a modal dialog that action opens.
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       ' Forms already given a DialogResult are skipped, so each
                                       ' dialog is recorded once even if it lingers across ticks.
                                       If f Is form OrElse f.DialogResult <> DialogResult.None Then Continue For
                                       ' A form with a private msgbox_text field is taken as a
                                       ' message box; any other form is pressed through its
                                       ' AcceptButton.
                                       Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       If text Is Nothing Then
                                           texts.Add(f.Text)
                                           CType(f.AcceptButton, Button).PerformClick()
                                       Else
                                           texts.Add(CStr(text.GetValue(f)))
                                           f.DialogResult = reply
                                       End If
                                   Next
                               End Sub
        timer.Start()
        action()
        ' action returns only after its modal dialogs close, so the timer can stop here.
        timer.Dispose()
        Return texts
    End Function

    Private Shared Sub Raise(ByVal control As Control, ByVal name As String, ByVal e As EventArgs)
        ' Calls a protected On… method by reflection to fire events that PerformClick cannot, such
        ' as Scroll or MouseUp.
        control.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
    End Sub

    Private Sub OpenPort()
        form.cboComSpeed.Text = "9600"
        Dim got As Task(Of Byte()) = Device(Nothing)
        form.btnRun.PerformClick()
        ' Opening sends the shown value as ASCII, here "0"; the device gives no reply.
        Assert.Equal("0", Encoding.ASCII.GetString(got.Result))
    End Sub

    Private Sub AssertOpen(ByVal open As Boolean)
        Assert.Equal(open, form.RS232 IsNot Nothing AndAlso form.RS232.IsOpen)
        ' Device controls are enabled exactly when the port is open, and the port choices exactly
        ' when it is closed.
        For Each c As Control In {form.GBox, form.btnRead, form.btnSave, form.btnReset, form.btnStop}
            Assert.Equal(open, c.Enabled)
        Next
        For Each c As Control In {form.btnRun, form.cboCom, form.cboComSpeed}
            Assert.Equal(Not open, c.Enabled)
        Next
    End Sub

    <Fact>
    Public Sub StartShowsPortsStationsAndSavedChoices()
        Dim ports As String() = SerialPort.GetPortNames()
        Array.Sort(ports)
        Assert.Equal(ports, form.cboCom.Items.Cast(Of String)())
        ' Station items are the integers 0 to 255.
        Assert.Equal(Enumerable.Range(0, 256), form.cboStation.Items.Cast(Of Integer)())
        Assert.Equal(New Drawing.Point(40, 30), form.Location)
        Assert.Equal(AppEnd, form.cboCom.Text)
        Assert.Equal("19200", form.cboComSpeed.Text)
        AssertOpen(False)

        form.cboCom.Items.Add("/dev/gone")
        ' Clicking the port box refills it from the current port names, so the added entry
        ' disappears.
        Raise(form.cboCom, "OnClick", EventArgs.Empty)
        Assert.Equal(ports.Length, form.cboCom.Items.Count)
    End Sub

    <Fact>
    Public Sub OpenSendsShownValueOrReportsBadSpeed()
        form.cboComSpeed.Text = "fast"
        Dim texts As List(Of String) = Answer(Sub() form.btnRun.PerformClick())
        ' An unparsable speed gives a single message naming it, and the port stays closed.
        Assert.Contains("fast", Assert.Single(texts))
        AssertOpen(False)

        OpenPort()
        AssertOpen(True)
    End Sub

    <Fact>
    Public Sub CloseReturnsToClosedState()
        OpenPort()
        form.btnStop.PerformClick()
        AssertOpen(False)
    End Sub

    Private Function ReadWith(ByVal reply() As Byte) As String
        Dim got As Task(Of Byte()) = Device(reply)
        Dim texts As List(Of String) = Answer(Sub() form.btnRead.PerformClick())
        ' Each read must send exactly the read frame 02 3F 03.
        Assert.Equal(New Byte() {2, &H3F, 3}, got.Result)
        Return Assert.Single(texts)
    End Function

    <Fact>
    Public Sub ReadFillsBoxesOrReportsBadOrMissingReply()
        OpenPort()
        ' The reply's last byte is 4, not ETX 3, so it is reported rather than used.
        Assert.Contains("不正確", ReadWith({2, 4, 2, 17, 4}))
        Assert.Contains("愈時", ReadWith(Nothing))

        ' Speed code 4 shows as 38400, point code 2 as "2", and station 17 as "17".
        Assert.Contains("讀取完畢", ReadWith({2, 4, 2, 17, 3}))
        Assert.Equal({"38400", "2", "17"}, {form.cboSpeed.Text, form.cboPoint.Text, form.cboStation.Text})

        ' Point code 9 leaves the point box empty, while speed code 2 shows as 9600 and station 5
        ' as "5".
        Assert.Contains("讀取完畢", ReadWith({2, 2, 9, 5, 3}))
        Assert.Equal({"9600", "", "5"}, {form.cboSpeed.Text, form.cboPoint.Text, form.cboStation.Text})

        ' The cable is pulled after a good reply: the failure is reported, not that reply again.
        cable.Kill()
        cable.WaitForExit()
        ' Only the last message is checked, and the station box must be cleared.
        Dim texts As List(Of String) = Answer(Sub() form.btnRead.PerformClick())
        Assert.Contains("愈時", texts.Last())
        Assert.Equal("", form.cboStation.Text)
    End Sub

    <Fact>
    Public Sub WriteChecksBoxesThenSendsListPositions()
        OpenPort()
        Dim boxes As ComboBox() = {form.cboSpeed, form.cboPoint, form.cboStation}
        ' Same order as boxes, so missing(i) is the text naming box i.
        Dim missing As String() = {"傳輸速率", "小數點位置", "站號"}
        ' Mono keeps a blanked box's index, so each choice starts from no selection.
        Dim choose As Action = Sub()
                                   Array.ForEach(boxes, Sub(b) b.SelectedIndex = -1)
                                   form.cboSpeed.SelectedIndex = 4
                                   form.cboPoint.SelectedIndex = 2
                                   form.cboStation.SelectedIndex = 17
                               End Sub
        For i As Integer = 0 To 2
            choose()
            ' With one box blanked, save must refuse with a single message naming that box.
            boxes(i).Text = ""
            Assert.Contains(missing(i), Assert.Single(Answer(Sub() form.btnSave.PerformClick())))
        Next
        ' Refused saves send nothing to the device.
        Assert.Equal(0, dev.BytesToRead)

        choose()
        ' 6 is ACK and &H15 is NAK.
        For Each ack As Byte In {6, &H15}
            Dim got As Task(Of Byte()) = Device({ack})
            Dim texts As List(Of String) = Answer(Sub() form.btnSave.PerformClick())
            ' The frame carries the selected list positions 4, 2, 17, not the shown texts.
            Assert.Equal(New Byte() {2, &H3D, 4, 2, 17, 3}, got.Result)
            ' A confirmation comes first, answered Yes, and then the result message.
            Assert.Equal(2, texts.Count)
            Assert.Contains(If(ack = 6, "寫入完成", "不正確"), texts(1))
        Next
    End Sub

    <Fact>
    Public Sub ResetSendsFactoryValuesOnlyWhenConfirmed()
        OpenPort()
        form.cboSpeed.SelectedIndex = 4
        ' Answering No sends nothing.
        Answer(Sub() form.btnReset.PerformClick(), DialogResult.No)
        Assert.Equal(0, dev.BytesToRead)

        Dim got As Task(Of Byte()) = Device({6})
        Dim texts As List(Of String) = Answer(Sub() form.btnReset.PerformClick())
        ' Reset writes the factory values 2, 0, 0.
        Assert.Equal(New Byte() {2, &H3D, 2, 0, 0, 3}, got.Result)
        Assert.Contains("出廠預設值寫入完成", texts(1))
        Assert.Equal("", form.cboSpeed.Text)
    End Sub

    <Fact>
    Public Sub SliderValueReachesDeviceWhenOpen()
        OpenPort()
        form.tkbData.Value = -12
        Raise(form.tkbData, "OnScroll", EventArgs.Empty)
        Dim release As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Dim got As Task(Of Byte()) = Device(Nothing)
        ' Releasing the slider sends its value, -12, as ASCII.
        Raise(form.tkbData, "OnMouseUp", release)
        Assert.Equal("-12", Encoding.ASCII.GetString(got.Result))

        form.btnStop.PerformClick()
        Dim texts As List(Of String) = Answer(Sub() Raise(form.tkbData, "OnMouseUp", release))
        ' With the port closed, the release gives one message and sends nothing.
        Assert.Contains("通訊埠尚未開啟", Assert.Single(texts))
    End Sub

    <Fact>
    Public Sub AboutOpensAndCloses()
        Assert.Equal("關於", Assert.Single(Answer(Sub() form.btnAbout.PerformClick())))
        ' Once About is closed through its accept button, only the main form is open.
        Assert.Equal(1, Application.OpenForms.Count)
    End Sub

    <Fact>
    Public Sub ExitSavesPositionPortAndSpeed()
        ' Saving now stores the constructor's values, so the values read back below come from what
        ' exit saved.
        settings.Save()
        form.Location = New Drawing.Point(70, 60)
        form.cboCom.Text = "/dev/ttyUSB7"
        form.cboComSpeed.Text = "4800"
        form.btnExit.PerformClick()
        settings.Reload()
        Assert.Equal({"70", "60", "/dev/ttyUSB7", "4800"}, {CStr(settings.FormX), CStr(settings.FormY), settings.ComPort, settings.ComSpeed})
    End Sub
End Class
