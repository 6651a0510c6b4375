Imports System.IO
Imports System.Reflection

''' <summary>The recorder program's jobs, through frmMain as the program shows it.</summary>
Public Class RecorderTests

    Private Shared Function ShowMain(Optional setup As Action(Of Global.voltageRecorder.My.MySettings) = Nothing) As frmMain
        ' Settings are reset before each window because closing saves them, so one test's choices
        ' would otherwise carry into the next; setup then changes only what a test needs.
        Global.voltageRecorder.My.Settings.Reset()
        If setup IsNot Nothing Then setup(Global.voltageRecorder.My.Settings)
        Dim f As New frmMain()
        f.Show()
        Return f
    End Function

    Private Shared Sub CloseMain(f As frmMain)
        ' A click while the button reads Disconnect disconnects, so each test ends with the board
        ' released before a later test connects again.
        If f.cmdConnect.Text = "Disconnect" Then f.cmdConnect.PerformClick()
        ' Answers the refusal that a test left recording would get, so that it fails and doesn't wait.
        Using answers As New ModalAnswers()
            f.Close()
        End Using
        f.Dispose()
    End Sub

    Private Shared Function Channel(f As frmMain, index As Integer) As channelData
        ' Reads the private chData array by reflection; index 0 is channel 1 and index 1 channel
        ' 2, as the group titles and CSV columns in these tests show.
        Return CType(GetType(frmMain).GetField("chData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), channelData())(index)
    End Function

    <Fact>
    Public Sub Start_FillsTheWindowFromTheSavedSettings()
        Dim f = ShowMain(Sub(s)
                             s.ch1Text = "Battery"
                             s.ch2Text = "Solar"
                             s.jumperSK6 = True
                             s.selectedAverageCount = 3
                         End Sub)
        Try
            Assert.Equal("CH 1 - Battery", f.groupCH1.Text)
            Assert.Equal("CH 2 - Solar", f.groupCH2.Text)
            ' With only jumperSK6 saved, SK5 stays unchecked, so each box follows its own setting.
            Assert.False(f.chkSK5.Checked)
            Assert.True(f.chkSK6.Checked)
            ' The labels agree with 50 ms per averaged sample: the saved choice 3 shows "average
            ' 04 samples" and 200 ms, and the tests below give 50 ms for the first choice and 100
            ' ms for the second.
            Assert.Equal(10, f.cmbOptions.Items.Count)
            Assert.Equal("average 04 samples", f.cmbOptions.Text)
            Assert.Equal("Reading Interval = 200 ms", f.lblInterval.Text)
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub AveragingChoice_MovesTheIntervalLabel()
        Dim f = ShowMain()
        Try
            f.cmbOptions.SelectedIndex = 0
            Assert.Equal("Reading Interval = 50 ms", f.lblInterval.Text)
        Finally
            CloseMain(f)
        End Try
    End Sub

    Private Shared Function EditChannel(description As String, rext1 As String, summary As List(Of String), finish As String) As Action(Of Form)
        ' The reply enters one external resistor with the internal resistor bypassed, records the
        ' computed labels and the error on lblK1, then ends with Ok or Cancel.
        Return Sub(form)
                   Dim d = CType(form, frmChanConfig)
                   d.txtDescription.Text = description
                   d.RAD_EXTERNAL_1RES.PerformClick()
                   d.inpRext1.Text = rext1
                   ' CheckBox has no PerformClick, so its protected OnClick is called, which
                   ' toggles the box as a mouse click would.
                   Raise(d.chkBypassInternalResistor, "OnClick", EventArgs.Empty)
                   ' The labels are read before Ok, while the dialog still shows the values it
                   ' computed from the entries.
                   summary.AddRange({d.lblMaxVoltage.Text, d.lblResolution.Text, d.lblAttenuation.Text, d.EP.GetError(d.lblK1)})
                   If finish = "Ok" Then d.cmdOk.PerformClick()
                   ' Cancel also follows a refused Ok, because the dialog then stays visible and
                   ' the modal call would not return otherwise.
                   If finish <> "Ok" OrElse d.Visible Then d.cmdCancel.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub ChannelConfig_OkAppliesTheEditsAndCancelOrBadValuesChangeNothing()
        Dim f = ShowMain(Sub(s) s.ch1Text = "Battery")
        Try
            Dim summary As New List(Of String)
            Using answers As New ModalAnswers(EditChannel("Panel", "100", summary, "Ok"))
                ClickLink(f.cmdSetCh1)
            End Using
            ' One external resistor of 100k over the 100k board input: 5 V * 200 / 100.
            Assert.Equal({"10.00 Volt", "0.0392 Volt/step", "2.00 x", ""}, summary.ToArray())
            Assert.Equal("CH 1 - Panel", f.groupCH1.Text)
            ' This channel object is checked again after the refused and cancelled edits, so those
            ' checks show whether either edit altered it.
            Dim ch = Channel(f, 0)
            Assert.Equal(channelData.attenuationSetting.SINGLE_RESISTOR, ch.attenuationMode)
            Assert.True(ch.bypassResistor)
            ' The factor of 2 from the attenuation label turns 1.5 V at the input into 3.0 V.
            Assert.Equal(3.0, ch.convertValue(1.5))

            summary.Clear()
            ' "abc" is no number: Ok shows the refusal, the error provider marks lblK1 with
            ' "Invalid value", and EditChannel then cancels the dialog that is still open.
            Using answers As New ModalAnswers(EditChannel("Refused", "abc", summary, "Ok"))
                ClickLink(f.cmdSetCh1)
                Assert.Equal({"Invalid resistor values: no numbers. Please verify."}, answers.Messages)
            End Using
            ' summary was cleared before this run, so index 3 is its error text; the cancelled run
            ' below only appends to it.
            Assert.Equal("Invalid value", summary(3))
            Using answers As New ModalAnswers(EditChannel("Cancelled", "50", summary, "Cancel"))
                ClickLink(f.cmdSetCh1)
            End Using
            ' Neither the refused nor the cancelled edit changed the channel's name, its resistor
            ' or the group title.
            Assert.Equal("Panel", ch.name)
            Assert.Equal(100.0, ch.Rext1)
            Assert.Equal("CH 1 - Panel", f.groupCH1.Text)

            ' Shown without a channel, Ok keeps the entries in a new configuration.
            Using d As New frmChanConfig()
                ' Without a channel to edit, the dialog is shown modelessly, so no reply is
                ' needed.
                d.Show()
                d.txtDescription.Text = "New"
                d.inpRext1.Text = "100"
                ' With both resistor entries filled, Ok builds currentConfig from the entries.
                d.InpRext2.Text = "100"
                d.cmdOk.PerformClick()
                Assert.Equal("New", d.currentConfig.name)
            End Using
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub Close_SavesTheSettingsForTheNextStart()
        Dim f = ShowMain()
        f.chkSK5.Checked = True
        ' The second averaging choice means 100 ms, which the reopened window must show.
        f.cmbOptions.SelectedIndex = 1
        CloseMain(f)
        ' Reload rereads the stored values, so the assert sees what Close saved rather than what
        ' this process still holds.
        Global.voltageRecorder.My.Settings.Reload()
        Assert.True(Global.voltageRecorder.My.Settings.jumperSK5)

        ' The window is built directly here because ShowMain would reset the settings under test.
        f = New frmMain()
        f.Show()
        Try
            Assert.True(f.chkSK5.Checked)
            Assert.Equal("Reading Interval = 100 ms", f.lblInterval.Text)
        Finally
            CloseMain(f)
        End Try
    End Sub

    ' Channel 1 without attenuation; channel 2 through one 100k resistor over the bypassed 100k
    ' input, so twice the input voltage. Averages of two samples, every 100 ms.
    Private Shared Sub TwoChannels(s As Global.voltageRecorder.My.MySettings)
        s.ch1Text = "Battery"
        s.ch2Text = "Solar"
        s.ch2AttenuationMode = channelData.attenuationSetting.SINGLE_RESISTOR
        s.ch2ByPassResistor = True
        s.selectedAverageCount = 0
    End Sub

    ''' <summary>Runs a test on a main window with TwoChannels and a board at card 3, and closes it.</summary>
    Private Shared Sub WithRecorder(test As Action(Of frmMain, String))
        ' Card 3 is the address with neither jumper set (see the K8055 tests), and the TwoChannels
        ' settings leave the jumpers alone.
        Dim board = NewBoard("card 3 | A1 128 | A2 200")
        Dim f = ShowMain(AddressOf TwoChannels)
        Try
            test(f, board)
        Finally
            CloseMain(f)
        End Try
    End Sub

    Private Shared Function SaveAs(dialog As FileDialog, path As String) As Action(Of Form)
        Return Sub(form)
                   ' The reply drives the given dialog, not the form it receives: by reflection it
                   ' types the path into the dialog's non-public file name box and clicks its save
                   ' button.
                   Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                   CType(field("fileNameComboBox"), ComboBox).Text = path
                   CType(field("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    Private Shared Function StartRecording(f As frmMain) As String
        ' A new GUID name in the temp folder gives each recording its own file, so rows from other
        ' runs cannot mix in.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        ' Recording needs a connected board, as the refusal in the Record test shows, so this
        ' connects first when needed.
        If f.cmdConnect.Text = "Connect" Then f.cmdConnect.PerformClick()
        Using answers As New ModalAnswers(SaveAs(f.DlgSaveFile, path))
            f.cmdRecord.PerformClick()
        End Using
        Return path
    End Function

    Private Shared Function StopRecording(f As frmMain) As List(Of String)
        ' No answers the question about opening the CSV file, so stopping launches no application;
        ' the recorded messages go back to the caller.
        Using answers As New ModalAnswers() With {.MessageReply = DialogResult.No}
            f.cmdStop.PerformClick()
            Return answers.Messages
        End Using
    End Function

    Private Shared Function Records(f As frmMain) As Integer
        ' Val reads the number left after the prefix and gives 0 when there is none.
        Return Val(f.lblLineCount.Text.Replace("Datalog size = ", ""))
    End Function

    <Fact>
    Public Sub Connect_AtTheJumpersAddressLocksTheOptions_DisconnectShowsOff()
        ' Card 2 is the address the saved SK5 jumper selects, 3 less 1.
        NewBoard("card 2 | A1 128 | A2 200")
        Dim f = ShowMain(Sub(s) s.jumperSK5 = True)
        Try
            f.cmdConnect.PerformClick()
            Assert.Equal("Disconnect", f.cmdConnect.Text)
            ' While connected, neither the averaging choice nor the jumper boxes can be changed.
            Assert.False(f.cmbOptions.Enabled OrElse f.chkSK5.Enabled OrElse f.chkSK6.Enabled)
            Assert.True(WaitFor(Function() f.vm1.Text <> "OFF"))

            f.cmdConnect.PerformClick()
            Assert.Equal({"Connect", "OFF", "OFF", "OFF", "OFF"}, {f.cmdConnect.Text, f.vm1.Text, f.lblADC1.Text, f.vm2.Text, f.lblADC2.Text})
            Assert.True(f.cmbOptions.Enabled AndAlso f.chkSK5.Enabled AndAlso f.chkSK6.Enabled)

            ' Without SK5 the window looks for card 3, which this board lacks, so the connection
            ' fails with the message below.
            f.chkSK5.Checked = False
            Using answers As New ModalAnswers()
                f.cmdConnect.PerformClick()
                Assert.Equal({"Error: K8055 connection failed (card not found? Select jumper configuration)"}, answers.Messages)
            End Using
            Assert.Equal("Connect", f.cmdConnect.Text)
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub LiveMeasurement_ShowsScaledAveragesWithMinAndMax()
        WithRecorder(Sub(f, board)
                         f.cmdConnect.PerformClick()
                         Assert.True(WaitFor(Function() f.lblADC2.Text = "ADC = 200 steps"))
                         ' 128 steps of 5 V / 255 steps on channel 1; twice 200 steps on channel 2.
                         Assert.Equal({"2.51 V", "ADC = 128 steps", "Max = 2.51 V", "Min = 2.51 V"}, {f.vm1.Text, f.lblADC1.Text, f.lblMax1.Text, f.lblMin1.Text})
                         Assert.Equal({"7.843 V", "Max = 7.843 V", "Min = 7.843 V"}, {f.vm2.Text, f.lblMax2.Text, f.lblMin2.Text})
                         Dim led = f.shape.FillColor
                         ' The shape's fill colour changes by itself while connected, so the test
                         ' waits for a change instead of reading it once.
                         Assert.True(WaitFor(Function() f.shape.FillColor <> led))

                         SetBoardValue(board, "A1", 100)
                         Assert.True(WaitFor(Function() f.lblADC1.Text = "ADC = 100 steps"))
                         ' At 100 steps channel 1 shows 100 × 5 / 255 ≈ 1.961 V; the max keeps the
                         ' earlier 2.51 V and the min drops to the new value.
                         Assert.Equal({"1.961 V", "Max = 2.51 V", "Min = 1.961 V"}, {f.vm1.Text, f.lblMax1.Text, f.lblMin1.Text})

                         ' A new connection starts a new min and max.
                         f.cmdConnect.PerformClick()
                         f.cmdConnect.PerformClick()
                         ' Max falls from 2.51 V to the current 1.961 V once the connection is
                         ' new.
                         Assert.True(WaitFor(Function() f.lblADC1.Text = "ADC = 100 steps"))
                         Assert.Equal("Max = 1.961 V", f.lblMax1.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Reset_TakesTheNextAverageAsMinAndMax()
        WithRecorder(Sub(f, board)
                         f.cmdConnect.PerformClick()
                         Assert.True(WaitFor(Function() f.lblADC2.Text = "ADC = 200 steps"))
                         SetBoardValue(board, "A1", 100)
                         SetBoardValue(board, "A2", 100)
                         Assert.True(WaitFor(Function() f.lblADC1.Text = "ADC = 100 steps" AndAlso f.lblADC2.Text = "ADC = 100 steps"))
                         ' The reset links are clicked after both inputs dropped to 100 steps, so
                         ' the higher old max values go: channel 2 gives 2 × 100 × 5 / 255 ≈ 3.922
                         ' V as both its max and its min.
                         ClickLink(f.resetMin1)
                         ClickLink(f.resetMin2)
                         Assert.True(WaitFor(Function() f.lblMax1.Text = "Max = 1.961 V" AndAlso f.lblMax2.Text = "Max = 3.922 V"))
                         Assert.Equal({"Min = 1.961 V", "Min = 3.922 V"}, {f.lblMin1.Text, f.lblMin2.Text})
                     End Sub)
    End Sub

    <Fact>
    Public Sub Record_IsRefusedWithoutBoardOrChannels_ThenWritesHeaderAndRows()
        WithRecorder(Sub(f, board)
                         Using answers As New ModalAnswers()
                             ' The first Record has no board yet and the second has a board but no
                             ' active channel; each refusal is answered and recorded.
                             f.cmdRecord.PerformClick()
                             f.cmdConnect.PerformClick()
                             Channel(f, 0).enable = False
                             Channel(f, 1).enable = False
                             f.cmdRecord.PerformClick()
                             Assert.Equal({"Error: the K8055 card is not connected", "There are no measuring channels active. You need at least one active channel"}, answers.Messages)
                         End Using
                         Channel(f, 0).enable = True
                         Channel(f, 1).enable = True
                         Dim locked = IO.Path.GetTempFileName()
                         ' The temp file is held open with FileShare.None, so the recorder cannot
                         ' write it; the message that follows is answered Yes.
                         Using lock = IO.File.Open(locked, FileMode.Open, FileAccess.ReadWrite, FileShare.None), answers As New ModalAnswers(SaveAs(f.DlgSaveFile, locked)) With {.MessageReply = DialogResult.Yes}
                             f.cmdRecord.PerformClick()
                             Assert.StartsWith("The log file cannot be written", answers.Messages.Last())
                         End Using

                         Dim path = StartRecording(f)
                         ' Two counted records mean the file has data rows to check once recording
                         ' stops.
                         Assert.True(WaitFor(Function() Records(f) >= 2))
                         Using answers As New ModalAnswers()
                             f.cmdRecord.PerformClick()
                             Assert.Equal({"Attention: the datalogger is already running"}, answers.Messages)
                         End Using
                         StopRecording(f)
                         Dim lines = IO.File.ReadAllLines(path)
                         Assert.Equal("TIME,TIME DIFF (ms),A/D VALUE 1 (Battery),A/D VOLTAGE 1 (Battery),A/D VALUE 2 (Solar),A/D VOLTAGE 2 (Solar),REMARK", lines(0))
                         For Each row In lines.Skip(1)
                             ' The first two columns, time and time difference, vary, so only the
                             ' values after them are compared: 128, 2.51 V, 200, 7.843 V and an
                             ' empty remark.
                             Assert.Equal({"128", "2.51", "200", "7.843", ""}, row.Split(","c).Skip(2))
                         Next
                     End Sub)
    End Sub

    <Fact>
    Public Sub Marker_LandsInOneRowWhileRecording()
        WithRecorder(Sub(f, board)
                         ' The marker holds quotes and a comma, so it must come back in the CSV
                         ' quoted, with its own quotes doubled.
                         f.inpMarker.Text = "heater ""A"", on"
                         Using answers As New ModalAnswers()
                             f.cmdInsert.PerformClick()
                             Assert.Equal({"Cannot insert data to the log: the datalogger is currently not recording"}, answers.Messages)
                         End Using

                         Dim path = StartRecording(f)
                         Assert.True(WaitFor(Function() Records(f) >= 1))
                         ' Pressing Enter in the marker box inserts the marker into the running
                         ' log.
                         Raise(f.inpMarker, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                         ' Waiting for two more records than now makes sure the row after the key
                         ' press has been written.
                         Dim marked = Records(f) + 2
                         Assert.True(WaitFor(Function() Records(f) >= marked))
                         StopRecording(f)
                         ' The columns from 6 on are joined back with commas because the quoted
                         ' remark's own comma splits it in two.
                         Dim remarks = IO.File.ReadAllLines(path).Skip(1).Select(Function(row) String.Join(",", row.Split(","c).Skip(6)))
                         Assert.Equal({"""heater """"A"""", on"""}, remarks.Where(Function(r) r <> ""))
                     End Sub)
    End Sub

    <Fact>
    Public Sub Stop_ClosesTheCompleteFileAndOffersToOpenIt()
        WithRecorder(Sub(f, board)
                         Using answers As New ModalAnswers()
                             f.cmdStop.PerformClick()
                             Assert.Equal({"The datalogger is currently not running"}, answers.Messages)
                         End Using
                         Dim path = StartRecording(f)
                         Assert.True(WaitFor(Function() Records(f) >= 2))
                         Assert.Equal({"Do you want to open the saved CSV file with its default application?"}, StopRecording(f))
                         Dim written = Records(f)
                         ' No new record arrives during the 300 ms after stopping, so the recorder
                         ' has stopped writing.
                         WaitFor(Function() False, 300)
                         Assert.Equal(written, Records(f))
                         ' Opening with FileShare.None succeeds only once the recorder has closed
                         ' the file, and the line count is the records plus the header line.
                         Using file = IO.File.Open(path, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
                             Assert.Equal(written + 1, New IO.StreamReader(file).ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length)
                         End Using
                     End Sub)
    End Sub

    <Fact>
    Public Sub WhileRecording_ChannelConfigAndCloseAreRefused()
        WithRecorder(Sub(f, board)
                         StartRecording(f)
                         Using answers As New ModalAnswers()
                             ClickLink(f.cmdSetCh2)
                             ' The close is refused as well, so the window must stay visible and
                             ' keep adding records.
                             f.Close()
                             Assert.Equal({"Editing a channel is not possible while the datalogger is recording", "The datalogger is running: you cannot stop the program"}, answers.Messages)
                         End Using
                         Assert.True(f.Visible)
                         Dim written = Records(f)
                         ' Recording carries on after both refusals, as the growing record count
                         ' shows.
                         Assert.True(WaitFor(Function() Records(f) > written))
                         StopRecording(f)
                     End Sub)
    End Sub

End Class
