Imports System.IO
Imports System.Reflection

''' <summary>The recorder program's jobs, through frmMain as the program shows it.</summary>
Public Class RecorderTests

    Private Shared Function ShowMain(Optional setup As Action(Of Global.voltageRecorder.My.MySettings) = Nothing) As frmMain
        Global.voltageRecorder.My.Settings.Reset()
        If setup IsNot Nothing Then setup(Global.voltageRecorder.My.Settings)
        Dim f As New frmMain()
        f.Show()
        Return f
    End Function

    Private Shared Sub CloseMain(f As frmMain)
        If f.cmdConnect.Text = "Disconnect" Then f.cmdConnect.PerformClick()
        f.Close()
        f.Dispose()
    End Sub

    Private Shared Function Channel(f As frmMain, index As Integer) As channelData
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
            Assert.False(f.chkSK5.Checked)
            Assert.True(f.chkSK6.Checked)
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
        Return Sub(form)
                   Dim d = CType(form, frmChanConfig)
                   d.txtDescription.Text = description
                   d.RAD_EXTERNAL_1RES.PerformClick()
                   d.inpRext1.Text = rext1
                   Raise(d.chkBypassInternalResistor, "OnClick", EventArgs.Empty)
                   summary.AddRange({d.lblMaxVoltage.Text, d.lblResolution.Text, d.lblAttenuation.Text, d.EP.GetError(d.lblK1)})
                   If finish = "Ok" Then d.cmdOk.PerformClick()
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
            Dim ch = Channel(f, 0)
            Assert.Equal(channelData.attenuationSetting.SINGLE_RESISTOR, ch.attenuationMode)
            Assert.True(ch.bypassResistor)
            Assert.Equal(3.0, ch.convertValue(1.5))

            summary.Clear()
            Using answers As New ModalAnswers(EditChannel("Refused", "abc", summary, "Ok"))
                ClickLink(f.cmdSetCh1)
                Assert.Equal({"Invalid resistor values: no numbers. Please verify."}, answers.Messages)
            End Using
            Assert.Equal("Invalid value", summary(3))
            Using answers As New ModalAnswers(EditChannel("Cancelled", "50", summary, "Cancel"))
                ClickLink(f.cmdSetCh1)
            End Using
            Assert.Equal("Panel", ch.name)
            Assert.Equal(100.0, ch.Rext1)
            Assert.Equal("CH 1 - Panel", f.groupCH1.Text)
        Finally
            CloseMain(f)
        End Try
    End Sub

    <Fact>
    Public Sub Close_SavesTheSettingsForTheNextStart()
        Dim f = ShowMain()
        f.chkSK5.Checked = True
        f.cmbOptions.SelectedIndex = 1
        CloseMain(f)
        Global.voltageRecorder.My.Settings.Reload()
        Assert.True(Global.voltageRecorder.My.Settings.jumperSK5)

        f = New frmMain()
        f.Show()
        Try
            Assert.True(f.chkSK5.Checked)
            Assert.Equal("Reading Interval = 100 ms", f.lblInterval.Text)
        Finally
            CloseMain(f)
        End Try
    End Sub

End Class
