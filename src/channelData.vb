''' <summary>
''' Holds the settings and readings of one measurement channel, and scales a measured voltage back
''' up to the input voltage of a resistor divider. The attenuation mode and the bypass flag decide
''' which divider convertValue undoes. It uses the external resistors Rext1 and Rext2 and an
''' internal resistance of 100 or 101, combined by the private series and parallel helpers. The
''' other properties and public fields only hold values that callers set; the class never updates
''' min, max or the averaging counters itself.
''' </summary>
Public Class channelData


    Enum attenuationSetting
        NO_ATTENUATION = 1
        SINGLE_RESISTOR = 2
        DOUBLE_RESISTOR = 3
    End Enum

    Public Property attenuationMode() As attenuationSetting
        Get
            attenuationMode = _attenuationMode
        End Get
        Set(ByVal Value As attenuationSetting)
            _attenuationMode = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as Integer and converted on each get and set of attenuationMode. The default of no
    ''' attenuation makes convertValue return its input unchanged until another mode is set.
    ''' </summary>
    Private _attenuationMode As Integer = attenuationSetting.NO_ATTENUATION


    Public Property bypassResistor() As Boolean
        Get
            bypassResistor = _bypassResistor
        End Get
        Set(ByVal Value As Boolean)
            _bypassResistor = Value
        End Set
    End Property
    Private _bypassResistor As Boolean

    Public rawAVGtotal As Integer = 0
    Public AVGcounter As Integer = 0
    Public ADvalue As Integer = 0
    Public voltsCur As Double = 0
    Public voltsMin As Double = 0
    Public voltsMax As Double = 0

    ''' <summary>
    ''' Sets Rext1 and Rext2 to 0 after the field initialisers have run, so a new instance starts
    ''' with both external resistors at 0 rather than 100.
    ''' </summary>
    Sub New()
        MyBase.New()

        name = ""
        enable = True
        Rext1 = 0
        Rext2 = 0

    End Sub


    Public Property name() As String
        Get
            name = _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property
    Private _name As String = ""

    Public Property enable() As Boolean
        Get
            enable = _enable
        End Get
        Set(ByVal Value As Boolean)
            _enable = Value
        End Set
    End Property
    Private _enable As Boolean = True

    Public Property Rext1() As Double
        Get
            Rext1 = _Rext1
        End Get
        Set(ByVal Value As Double)
            _Rext1 = Value
        End Set
    End Property
    Private _Rext1 As Double = 100

    Public Property Rext2() As Double
        Get
            Rext2 = _Rext2
        End Get
        Set(ByVal Value As Double)
            _Rext2 = Value
        End Set
    End Property
    Private _Rext2 As Double = 100

    Private _enableAttenuation As Boolean = True
    Public Function convertValue(ByVal voltage As Double) As Double


        ' R3 is the internal resistance: 100 when bypassResistor is set, otherwise 101.
        Dim R3 As Double
        If bypassResistor = True Then
            R3 = series(100, 0)
        Else
            R3 = series(100, 1)
        End If
        ' Multiplies by the inverse of the divider ratio. With Rext1 = Rext2 = 100 and bypass on,
        ' single mode gives (100+100)/100 = 2. Double mode puts Rext2 in parallel with R3 (50),
        ' giving (100+50)/50 = 3. A mode value outside the enum matches no case and returns 0.
        Select Case attenuationMode
            Case attenuationSetting.DOUBLE_RESISTOR
                convertValue = voltage * (series(Rext1, parallel(Rext2, R3)) / parallel(Rext2, R3))
            Case attenuationSetting.NO_ATTENUATION
                convertValue = voltage
            Case attenuationSetting.SINGLE_RESISTOR
                convertValue = voltage * (series(Rext1, R3) / R3)
        End Select

    End Function
    Private Function parallel(ByVal R1 As Double, ByVal R2 As Double) As Double
        ' Combined resistance of two resistors in parallel, for example 100 and 100 give 50.
        parallel = R1 * R2 / (R1 + R2)
    End Function
    Private Function series(ByVal R1 As Double, ByVal R2 As Double) As Double
        series = R1 + R2
    End Function


    Public Property min() As Double
        Get
            min = _min
        End Get
        Set(ByVal Value As Double)
            _min = Value
        End Set
    End Property
    Private _min As Double = 0

    Public Property max() As Double
        Get
            max = _max
        End Get
        Set(ByVal Value As Double)
            _max = Value
        End Set
    End Property
    Private _max As Double = 0

    Private _avg As Double = 0

End Class
