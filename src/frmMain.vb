Imports System.IO

Public Class frmMain

    '   sample every 50 ms: average the value every sec, or every 10 sec

    Dim REQ_SAMPLES As Integer = 4     ' the number of required samples to get the average of

    Dim avg1 As Integer     ' raw averages
    Dim avg2 As Integer
    Dim avgcounter As Integer   ' number of averges done

    Dim dataloggerStartTime As Date     ' the start time of the datalogger
    Dim lineCount As Integer = 0
    Dim dataloggerRunning As Boolean = False
    Dim dataloggerFile As String        ' the file the datalogger writes to

    Dim chData(2) As channelData    ' will contain the class that allows only one global channel setting
    Dim myK8055 As New K8055(False)    ' the K8055 object (no autoconnect)

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' chData(0) and chData(1) must already exist, because this method writes into their fields.
    ''' frm_Load creates them first.
    ''' </summary>
    Private Sub loadSettings()
        ' load settings from the settings file
        Dim s As My.MySettings = My.Settings
        'Channel 1
        chData(0).enable = s.ch1Enable
        chData(0).name = s.ch1Text
        chData(0).attenuationMode = s.ch1AttenuationMode
        chData(0).Rext1 = s.ch1Rext1
        chData(0).Rext2 = s.ch1Rext2
        chData(0).bypassResistor = s.ch1ByPassResistor

        groupCH1.Text = "CH 1 - " & chData(0).name
        'Channel 2
        chData(1).enable = s.ch2Enable
        chData(1).name = s.ch2Text
        chData(1).attenuationMode = s.ch2AttenuationMode
        chData(1).Rext1 = s.ch2Rext1
        chData(1).Rext2 = s.ch2Rext2
        chData(1).bypassResistor = s.ch2ByPassResistor

        groupCH2.Text = "CH 2 - " & chData(1).name

        chkSK5.Checked = s.jumperSK5
        chkSK6.Checked = s.jumperSK6

        ' The saved index must be within 0..9, the range filled in frm_Load. Setting it also
        ' raises SelectedIndexChanged, which updates lblInterval.
        cmbOptions.SelectedIndex = s.selectedAverageCount

        s = Nothing
    End Sub

    Private Sub saveSettings()
        Dim s As My.MySettings = My.Settings

        s.ch1Enable = chData(0).enable
        s.ch1Text = chData(0).name
        s.ch1AttenuationMode = chData(0).attenuationMode
        s.ch1Rext1 = chData(0).Rext1
        s.ch1Rext2 = chData(0).Rext2
        s.ch1ByPassResistor = chData(0).bypassResistor

        s.ch2Enable = chData(1).enable
        s.ch2AttenuationMode = chData(1).attenuationMode
        s.ch2Text = chData(1).name
        s.ch2Rext1 = chData(1).Rext1
        s.ch2Rext2 = chData(1).Rext2
        s.ch2ByPassResistor = chData(1).bypassResistor


        s.jumperSK5 = chkSK5.Checked
        s.jumperSK6 = chkSK6.Checked

        s.selectedAverageCount = cmbOptions.SelectedIndex

        s = Nothing
        My.Settings.Save()      'save the settings
    End Sub

    ''' <summary>
    ''' Closing is refused while recording so that the file is closed through cmdStop, which flushes
    ''' the writer.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'don't close if the datalogger is running to avoid corruption of the data and save settings
        If dataloggerRunning Then
            messageBox("The datalogger is running: you cannot stop the program")
            e.Cancel = True
            Exit Sub
        End If
        'save settings on close
        saveSettings()  ' save channel data and number of averages done
    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'load the settings from the file in the last saved state

        'create the two objects, one for each channel
        chData(0) = New channelData
        chData(1) = New channelData

        'add the options (1 to 10 average samples)
        With cmbOptions
            For I = 1 To 10
                .Items.Add("average " & Format(I, "00") & " samples")
            Next
            ' This default applies only until loadSettings replaces it with the saved index.
            .SelectedIndex = 9      'default 10 average samples
        End With

        'init the background timer
        With tmrBgReader
            .Enabled = False
            .Interval = 50
        End With

        shape.FillColor = Color.Gray     'make the led gray as in off state
        loadSettings()  ' load settings from the settings file

        lblLineCount.Text = ""
        lblDuration.Text = ""

        ' These are set after loading so the first average always sets the minimum.
        chData(0).voltsMin = -1
        chData(1).voltsMin = -1
    End Sub

    '   retrieves a sample. the number of samples to retrieve is REQ_SAMPLES
    '   returns true when all sample are retrieved and an average can be calculated
    Function sampleChannel(ByVal ch As Integer) As Boolean
        ' The channel number is 1-based on entry and becomes a 0-based index into chData.
        ch = ch - 1

        If chData(ch).enable = False Then Return False      ' exit gracefully

        'first, get the sample
        Dim sample As Integer
        sample = myK8055.ReadAnalogInput(ch + 1)        'offset by 1 since the control counts from 1

        chData(ch).rawAVGtotal += sample        'Add the value to the current total
        chData(ch).AVGcounter += 1        'increase the average counter by one

        'check if enough samples were collected
        Return chData(ch).AVGcounter >= REQ_SAMPLES

    End Function

    '   calculate the statistics of the channel
    '   all samples were gathered: adjust the statistics
    Sub calculateStatistics(ByVal ch As Integer)
        ' The average rounds up whenever it has a fraction, except at 255, so it never exceeds
        ' 255. Example: 1021 / 5 = 204.2 gives 205, while 1020 / 5 = 204 stays 204.
        ch = ch - 1     'offset: the arrays start counting from 0

        ' avoid the rounding of the INT function
        Dim val As Integer = Int(chData(ch).rawAVGtotal / chData(ch).AVGcounter)
        If val <> (chData(ch).rawAVGtotal / chData(ch).AVGcounter) And val < 255 Then val = val + 1

        'Get the average for the first channel (counted in steps)
        chData(ch).ADvalue = val

        'transform into a voltage
        Dim vm As Double = 5 / 255 * val
        chData(ch).voltsCur = Format(chData(ch).convertValue(vm), "0.000")

        ' the current read value is lower or higher than stored in the object (unless it is the first sample)
        If chData(ch).voltsCur > chData(ch).voltsMax Then chData(ch).voltsMax = chData(ch).voltsCur
        ' A minimum of -1 means no reading has been taken yet, so the first average after a reset
        ' always replaces it.
        If chData(ch).voltsCur < chData(ch).voltsMin Or chData(ch).voltsMin = -1 Then chData(ch).voltsMin = chData(ch).voltsCur

        ' reset the values for the next series of samples
        chData(ch).rawAVGtotal = 0
        chData(ch).AVGcounter = 0
    End Sub

    '   output voltage to the log file (if any)
    Dim textToInsert As String = ""     'the text to insert
    Dim startTicks As Long
    Dim sw As StreamWriter
    Sub writeLogLine()
        If sw Is Nothing = True Then Exit Sub
        Try
            Dim ls As String = Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator

            Dim mystr As String, txt As String = ""

            ' The marker is cleared once it is read, so it appears on one row only.
            If textToInsert <> "" Then      'insert text if it needs to be inserted
                txt = textToInsert
                textToInsert = ""
            End If

            ' DateTime ticks are 100 ns, so dividing by 10000 gives milliseconds. Example:
            ' 25,000,000 ticks is 2500 ms.
            Dim TimeDiff As Long = Int((Now.Ticks - startTicks) / 10000)   'find elapsed time in milliseconds

            'first the datetime and elapsed time
            mystr = delimitIfNecessary(Now.ToString) & ls & delimitIfNecessary(TimeDiff) & ls    'time and elapsed time

            ' A column pair is written only for enabled channels, matching the header built in
            ' startRecorderDialog. Channel edits are refused while recording, so the two stay in
            ' step.
            For I = 0 To 1
                If chData(I).enable Then mystr &= delimitIfNecessary(chData(I).ADvalue) & ls & delimitIfNecessary(chData(I).voltsCur) & ls      'get value in steps, and in volts
            Next
            mystr &= delimitIfNecessary(txt)        'add the remark

            sw.WriteLine(mystr)     'write the complete line to the file
            lineCount += 1      'keep track of the lines written
            lblLineCount.Text = "Datalog size = " & lineCount & " records"
            lblDuration.Text = "Logging time = " & TimeDiff / 1000 & " seconds"

        Catch ex As Exception   'error: stop the recorder and notify the user
            messageBox("An error occured during the logging. Logging will be stopped:" & vbCrLf & ex.Message)
            ' Clearing the flag stops the timer from calling writeLogLine again after a write
            ' error; the file is closed, keeping what can still be written.
            dataloggerRunning = False
            Try
                sw.Close()
            Catch
            End Try
            sw = Nothing
        End Try
    End Sub


    Private Sub tmrBgReader_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBgReader.Tick
        'here we take the sample and average it

        Dim AVGComplete As Boolean = False     'will be true when the final average was taken
        ' the average calculation is for both channels taken together: we need at least one to raise the flag for datalogging

        'get the average for the channels
        For ch = 1 To 2       '1=channel1
            ' Both channels use the same REQ_SAMPLES and are sampled on the same tick. When both
            ' are enabled, they complete their averages together.
            If sampleChannel(ch) Then   'returns true when all samples were collected, enough samples to do a calculation
                calculateStatistics(ch)     'calculate the average
                If ch = 1 Then
                    vm1.Text = chData(ch - 1).voltsCur & " V"
                    lblADC1.Text = "ADC = " & chData(ch - 1).ADvalue & " steps"
                    lblMax1.Text = "Max = " & chData(ch - 1).voltsMax & " V"
                    lblMin1.Text = "Min = " & chData(ch - 1).voltsMin & " V"
                Else
                    vm2.Text = chData(ch - 1).voltsCur & " V"
                    lblADC2.Text = "ADC = " & chData(ch - 1).ADvalue & " steps"
                    lblMax2.Text = "Max = " & chData(ch - 1).voltsMax & " V"
                    lblMin2.Text = "Min = " & chData(ch - 1).voltsMin & " V"
                End If
                'invert the shape of the recorder LED (for visual control
                If ch = 1 Then invertShape()     'invert the visual signal halfway the readings
                AVGComplete = True      'set flag because an average was performed
            End If
        Next

        'we have one or all averages calculated. if we are logging, output data to the log
        If dataloggerRunning And AVGComplete Then writeLogLine()

    End Sub

    '"inserts" text into the logging file at the next write cycle
    Public Sub writeToLog(ByVal text As String)
        If dataloggerRunning Then   'datalogger should be running, store the text and wait for the next logging cycle
            ' A second marker entered before the next write replaces the first one, so only the
            ' latest text is logged.
            textToInsert = text
        Else
            messageBox("Cannot insert data to the log: the datalogger is currently not recording")
            inpMarker.Select()      'select the text entry line
        End If
    End Sub

    '    controls to begin the recording of the A/D values and TO the datalogger
    Private Sub cmdRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecord.Click
        ' start the datalogger and store the A/D values to a file
        If dataloggerRunning = False Then       'datalogger should not run

            '   first check if the K8055 was connected and if there are active measuring channels

            '   can we connect?
            If myK8055.isConnected = False Then     'hardware not connected
                messageBox("Error: the K8055 card is not connected")
                Exit Sub
            End If

            '   are there any channels active?
            If chData(0).enable = False And chData(1).enable = False Then
                messageBox("There are no measuring channels active. You need at least one active channel")
                Exit Sub
            End If

            '   We can properly start the datalogger dialog.
            startRecorderDialog()
        Else
            messageBox("Attention: the datalogger is already running")
        End If

    End Sub

    Sub startRecorderDialog()
        ' ask user for the file to save the output to
        Dim S As DialogResult
        With DlgSaveFile
            .Title = "Select a place to store your log file"
            .Filter = "(CSV Files)|*.csv"
            .FileName = "*.csv"
            .OverwritePrompt = True

            S = .ShowDialog()

            If S = Windows.Forms.DialogResult.OK Then   'the user selected a place: enable the datalogger
                dataloggerFile = .FileName      'get the filename
                dataloggerRunning = True        'ask everyone to get the heck out of my CPU-space ;)
                dataloggerStartTime = Now       'store the time the datalogger started

                ' This constructor replaces any existing file. The dialog's OverwritePrompt is the
                ' only confirmation the user gets.
                Try
                    sw = New System.IO.StreamWriter(.FileName)      'create the streamwriter that writes the file   
                Catch ex As Exception   'the file can't be written: the datalogger does not start
                    dataloggerRunning = False
                    messageBox("The log file cannot be written:" & vbCrLf & ex.Message)
                    Exit Sub
                End Try
                textToInsert = ""       'clear any pending marker text
                ' startTicks is the zero point for the elapsed-milliseconds column written by
                ' writeLogLine.
                startTicks = Now.Ticks     ' store the elapsed time ticks (in 100 nano-seconds) and calculate the number of milliseconds
                lineCount = 0       'counter on the number of lines that actually have been entered

                ' write the file header
                Dim ls As String = Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator      ' get the list separator

                Dim fn As String
                fn = delimitIfNecessary("TIME") & ls & delimitIfNecessary("TIME DIFF (ms)") & ls

                ' The header column order must match the field order in writeLogLine.
                If chData(0).enable Then fn &= delimitIfNecessary("A/D VALUE 1 (" & chData(0).name & ")") & ls & delimitIfNecessary("A/D VOLTAGE 1 (" & chData(0).name & ")") & ls
                If chData(1).enable Then fn &= delimitIfNecessary("A/D VALUE 2 (" & chData(1).name & ")") & ls & delimitIfNecessary("A/D VOLTAGE 2 (" & chData(1).name & ")") & ls

                fn &= delimitIfNecessary("REMARK")      'the comments added to the csv file
                sw.WriteLine(fn)        'write the header

            End If
        End With
    End Sub

    'starts or stops the engine that masures the data (aka the 50ms timer)
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        If cmdConnect.Text = "Connect" Then     'running K8055
            createConnection()
        Else
            closeConnection()
        End If
    End Sub

    ' controls the configuration of a channel, i.e. open the form that edits the channel values

    Private Sub cmdSetCh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles cmdSetCh1.LinkClicked, cmdSetCh2.LinkClicked
        Dim myForm As New frmChanConfig     'the channel configuration form to set the properties of the preferred channel
        ' Editing is refused while recording, because the header's channel columns were fixed when
        ' the file was opened.
        If dataloggerRunning Then
            messageBox("Editing a channel is not possible while the datalogger is recording")
            Exit Sub
        End If

        If sender.Equals(cmdSetCh1) = True Then     'configure channel 1
            myForm.currentConfig = chData(0)        'store reference to the channel
        Else
            myForm.currentConfig = chData(1)        'store reference to the channel
        End If

        ' The form was handed chData itself, so only the labels need refreshing here.
        If myForm.ShowDialog() = Windows.Forms.DialogResult.OK Then     'update channel information
            groupCH1.Text = "CH 1 - " & chData(0).name      'update the channel names
            groupCH2.Text = "CH 2 - " & chData(1).name

            If chData(0).enable = False Then vm1.Text = "OFF"       'disabled channel
            If chData(1).enable = False Then vm2.Text = "OFF"       'disabled chanel

        End If
    End Sub

    Private Sub resetMin2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles resetMin2.LinkClicked
        'resets the minimum and maximum values
        With chData(1)
            ' -1 tells calculateStatistics to take the next average as the new minimum.
            .voltsMin = -1      'define clearly that it is the start value
            .voltsMax = 0       'set max to initial zero
        End With
    End Sub


    Private Sub resetMin1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles resetMin1.LinkClicked
        'resets the minimum and maximum values
        With chData(0)
            ' -1 tells calculateStatistics to take the next average as the new minimum.
            .voltsMin = -1      'define clearly that it is the start value
            .voltsMax = 0       'set max to initial zero
        End With
    End Sub

    '   clicking on stop stops the running datalogger
    '   further on, it asks to open the ASCII file (CSV) stored

    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        ' stop datalogging and store the file created

        If dataloggerRunning = True Then        ' the write process is running, stop it
            If sw Is Nothing = False Then       ' set only to nothing when the stream is closed
                ' The flag is cleared before closing so that no further row is written to the
                ' closing stream.
                dataloggerRunning = False       ' stop the recorder
                ' Close flushes buffered rows to disk. Until then, recorded lines may exist only
                ' in memory.
                sw.Close()      'finish to write the buffer and close the file
                sw = Nothing    ' prepare the stream for the next round
                Dim response As Integer = MsgBox("Do you want to open the saved CSV file with its default application?", MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton3 Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel, "Open CSV file?")
                If response = MsgBoxResult.Yes Then openFileWithDefaultProgram(dataloggerFile)
            End If
        Else
            messageBox("The datalogger is currently not running")
        End If
    End Sub

    '   on changing the number of options, display the correct time interval between the readings (= nr. of samples * 50ms interval code) 

    Private Sub cmbOptions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOptions.SelectedIndexChanged
        ' The label shows (index + 1) * 50 ms. For example, index 9 gives 500 ms.
        lblInterval.Text = "Reading Interval = " & (cmbOptions.SelectedIndex + 1) * 50 & " ms"
    End Sub

    '   storing a marker is done by
    '       typing the string in the textbox and pressing enter, or
    '       clicking on the cmdInsert

    Private Sub inpMarker_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles inpMarker.KeyDown
        If e.KeyCode = Keys.Enter Then
            writeToLog(inpMarker.Text)
        End If
    End Sub

    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click
        writeToLog(inpMarker.Text)
    End Sub

    'switches the color of the recorders LED
    Sub invertShape()
        If shape.FillColor = Color.Red Then
            shape.FillColor = Color.Gray
        Else
            shape.FillColor = Color.Red
        End If
    End Sub


    '   opens a file with its default program (so for a JPG image, the standard jpeg viewer, for a word file, word etc.)
    Sub openFileWithDefaultProgram(ByVal file As String)
        Try
            System.Diagnostics.Process.Start(file)
        Catch ex As Exception
            MsgBox("An error occured: " & ex.Message, MsgBoxStyle.Critical, "Error while opening the process")
        End Try
    End Sub

    Private Function delimitIfNecessary(ByVal text As String) As String
        ' Line breaks are removed first so that a field can never split a CSV row.
        text = text.Replace(vbLf, "")
        text = text.Replace(vbCr, "")

        If text Is Nothing Then text = ""

        ' Embedded quotes are doubled for CSV. For example, a"b becomes "a""b" once it is wrapped.
        text = text.Replace("""", """""")

        ' Quoting is applied for quotes, commas, list separators, or leading or trailing spaces,
        ' because a CSV reader would otherwise split or trim these fields.
        If text.Contains("""") Or text.Contains(",") Or text.Contains(Globalization.CultureInfo.CurrentCulture.TextInfo.ListSeparator) Then
            Return """" & text & """"
        ElseIf text.Trim <> text Then
            Return """" & text & """"
        End If
        Return text
    End Function

    Private Sub createConnection()
        'create the K8055 connection
        myK8055.connect(chkSK5.Checked, chkSK6.Checked)
        If myK8055.isConnected Then
            tmrBgReader.Enabled = True     'on = start loop
            cmdConnect.Text = "Disconnect"

            ' REQ_SAMPLES is fixed at connect time. The option list is locked below until
            ' disconnect, so the value cannot change while sampling.
            REQ_SAMPLES = cmbOptions.SelectedIndex + 1      ' the number of samples to take. This will be the average of it

            chData(0).voltsMin = -1
            chData(1).voltsMin = -1      ' reset the minimums for the next round
            chData(1).voltsMax = 0
            chData(0).voltsMax = 0

            ' The jumper boxes are locked while connected because the card address is chosen by
            ' connect. The closeConnection comment notes that changing SK5 while running crashes
            ' the card.
            cmbOptions.Enabled = False      'disable the control
            chkSK5.Enabled = False
            chkSK6.Enabled = False
        Else        'connection not made
            cmbOptions.Enabled = True
            shape.FillColor = Color.Gray     'make the led gray as in off state
            chkSK5.Enabled = True
            chkSK6.Enabled = True

            messageBox("Error: K8055 connection failed (card not found? Select jumper configuration)")
        End If
    End Sub

    Private Sub closeConnection()
        'disconnect the K8055 after reading the data
        myK8055.disconnect()
        ' The timer is stopped so that no more reads are attempted on the disconnected card.
        tmrBgReader.Enabled = False   'shut off loop
        vm1.Text = "OFF"       'disabled channel
        lblADC1.Text = "OFF"

        vm2.Text = "OFF"       'disabled channel
        lblADC2.Text = "OFF"

        cmdConnect.Text = "Connect"

        cmbOptions.Enabled = True

        ' controls whether to enable or not the jumpers (i.e. disabling a running sk5 crashes the K8055!)
        chkSK5.Enabled = True
        chkSK6.Enabled = True

        shape.FillColor = Color.Gray     'make the led gray as in off state
    End Sub


End Class
