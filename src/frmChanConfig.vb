Public Class frmChanConfig
    'this form is used to display the current channel configuration
    'and allows the user to edit it.


    Private closedByOk As Boolean = False

    ''' <summary>
    ''' the channel's current configuration
    ''' </summary>
    ''' <remarks></remarks>
    Private currentChannelConfig As channelData
    Public Property currentConfig() As channelData
        Get
            Return currentChannelConfig
        End Get
        Set(ByVal value As channelData)
            currentChannelConfig = value
        End Set
    End Property

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        Dim R1 As Double
        Dim R2 As Double
        ' Shown without a configuration, the dialog keeps the entries in a new one.
        If currentChannelConfig Is Nothing Then currentChannelConfig = New channelData
        With currentConfig
            If inputValuesAreValid(R1, R2) Then
                ' Fields are written only after both values parse. On failure the configuration is
                ' untouched and the dialog stays open.
                .Rext1 = R1
                .Rext2 = R2
                .bypassResistor = chkBypassInternalResistor.Checked
                .attenuationMode = getSelectedAttenuationMethod()
                .enable = chkEnable.Checked
                .name = txtDescription.Text
            Else
                messageBox("Invalid resistor values: no numbers. Please verify.")
                Exit Sub
            End If
        End With
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        'just do nothing: the current channel data is not changed
        Me.Close()
    End Sub
    Private Sub inpRext_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpRext1.TextChanged, InpRext2.TextChanged, chkBypassInternalResistor.Click, RAD_EXTERNAL_1RES.Click, RAD_NOATTENUATION.Click, RAD_EXTERNAL_2RESISTORS.Click
        refreshFields()
    End Sub
    Private Sub refreshFields()

        'refresh fields as soon as a new value is written into a textbox


        'if this function is called, it is assumed that form properties
        'were changed by user.

        'starting data:
        'Rb is the value of the resistor network R3-R4 of the K8055 board
        Dim Rb As Double
        If chkBypassInternalResistor.Checked Then
            'user bypassed the resistor network
            Rb = series(100, 0)
        Else
            ' Values are in kOhm, the same unit as Rext1 and Rext2.
            Rb = series(100, 1)
        End If

        Dim R1 As Double
        Dim R2 As Double
        Dim a As Double
        Dim Req As Double
        Dim Umax As Double
        Dim Ares As Double


        'R1 and R2 are the user selected values: they are read here
        If inputValuesAreValid(R1, R2) Then
            Me.imgRext1.Text = R1 & "k"
            Me.imgRext2.Text = R2 & "k"

            Select Case getSelectedAttenuationMethod()
                Case channelData.attenuationSetting.SINGLE_RESISTOR


                    Req = series(R1, Rb)
                    ' Voltage divider ratio in kOhm. Example with no bypass, Rb = 101 and R1 =
                    ' 100: Req = 201, so Umax = 5 * 201 / 101 ≈ 9.95 V.
                    Umax = 5 * Req / Rb
                    ' Volts per step over 255 steps. Example: 9.95 / 255 ≈ 0.039.
                    Ares = Umax / 255
                    ' Equals Req / Rb, the factor by which the input is scaled down.
                    a = Umax / 5
                    Me.imgRext2.Text = "(not present)"
                Case channelData.attenuationSetting.DOUBLE_RESISTOR
                    ' Rb must be replaced by its parallel with R2 before the series step. Example:
                    ' 101 || 100 ≈ 50.25, so with R1 = 100, Umax ≈ 14.95 V.
                    Rb = parallel(Rb, R2)
                    Req = series(R1, Rb)
                    Umax = 5 * Req / Rb
                    Ares = Umax / 255
                    a = Umax / 5
                Case channelData.attenuationSetting.NO_ATTENUATION
                    Umax = 5
                    Ares = Umax / 255
                    a = Umax / 5
                    Me.imgRext1.Text = "(not present: bypassed!)"
                    Me.imgRext2.Text = "(not present)"
            End Select

            Me.lblMaxVoltage.Text = Format(Umax, "0.00") & " Volt"
            Me.lblResolution.Text = Format(Ares, "0.0000") & " Volt/step"
            Me.lblAttenuation.Text = Format(a, "0.00") & " x"
        End If
    End Sub

    ''' <summary>
    ''' Checks if fields can be interpreted as numbers
    ''' </summary>
    ''' <param name="Rext1">first value of resistor</param>
    ''' <param name="Rext2">second value of resistor</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function inputValuesAreValid(ByRef Rext1 As Double, ByRef Rext2 As Double) As Boolean
        Dim res As Boolean = True

        EP.Clear()
        ' A field that the attenuation method leaves disabled is not used, so it is not refused.
        If Not Double.TryParse(inpRext1.Text, Rext1) AndAlso inpRext1.Enabled Then
            res = False
            ' The error icon goes next to the unit label, not the textbox.
            EP.SetError(lblK1, "Invalid value")
        End If
        If Not Double.TryParse(InpRext2.Text, Rext2) AndAlso InpRext2.Enabled Then
            res = False
            EP.SetError(lblK2, "Invalid value")
        End If
        Return res
    End Function

    ''' <summary>
    ''' computes the parallel of R1 and R2
    ''' </summary>
    ''' <param name="R1"></param>
    ''' <param name="R2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function parallel(R1 As Double, R2 As Double) As Double
        ' If R1 + R2 is 0, the Double division gives NaN rather than throwing.
        Parallel = R1 * R2 / (R1 + R2)

    End Function

    ''' <summary>
    ''' computes the series of R1 and R2
    ''' </summary>
    ''' <param name="R1"></param>
    ''' <param name="R2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function series(R1 As Double, R2 As Double) As Double
        Return R1 + R2
    End Function


    Private Function getSelectedAttenuationMethod() As channelData.attenuationSetting
        'checks against possible configurations and returns the 
        'configuration selected by the user

        If Me.RAD_EXTERNAL_1RES.Checked Then
            Return channelData.attenuationSetting.SINGLE_RESISTOR
        ElseIf Me.RAD_EXTERNAL_2RESISTORS.Checked Then
            Return channelData.attenuationSetting.DOUBLE_RESISTOR
        Else
            Return channelData.attenuationSetting.NO_ATTENUATION
        End If

    End Function

    Private Sub RAD_NOATTENUATION_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RAD_NOATTENUATION.CheckedChanged
        inpRext1.Enabled = False
        InpRext2.Enabled = False
    End Sub

    Private Sub RAD_EXTERNAL_2RESISTORS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RAD_EXTERNAL_2RESISTORS.CheckedChanged
        inpRext1.Enabled = True
        InpRext2.Enabled = True
    End Sub

    Private Sub RAD_EXTERNAL_1RES_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RAD_EXTERNAL_1RES.CheckedChanged
        inpRext1.Enabled = True
        InpRext2.Enabled = False
    End Sub
    Public Overloads Function ShowDialog() As System.Windows.Forms.DialogResult
        ' Preset so that Cancel or closing the window reports Cancel. Only Ok changes it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' With no configuration, the controls keep their designer defaults.
        If currentChannelConfig IsNot Nothing Then
            With currentChannelConfig
                chkEnable.Checked = .enable
                txtDescription.Text = .name
                ' The number is converted to text in the current culture, which matches what
                ' TryParse expects.
                inpRext1.Text = .Rext1
                InpRext2.Text = .Rext2
                chkBypassInternalResistor.Checked = .bypassResistor
                Select Case .attenuationMode
                    Case channelData.attenuationSetting.DOUBLE_RESISTOR
                        RAD_EXTERNAL_2RESISTORS.Checked = True
                    Case channelData.attenuationSetting.NO_ATTENUATION
                        RAD_NOATTENUATION.Checked = True
                    Case channelData.attenuationSetting.SINGLE_RESISTOR
                        RAD_EXTERNAL_1RES.Checked = True
                    Case Else
                        RAD_NOATTENUATION.Checked = True
                End Select
            End With
            ' Setting Checked from code does not raise the Click events that refresh the summary,
            ' so the refresh is called here after all controls are set.
            refreshFields()
        End If
        Return MyBase.ShowDialog()
    End Function
End Class
