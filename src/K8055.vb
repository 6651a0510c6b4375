Option Explicit On

''' <summary>
''' Wraps the k8055d.dll calls and keeps cached copies of the outputs it has set and of the inputs
''' read by the polling timer. Only one instance in the process can be connected at a time.
''' </summary>
Public Class K8055

#Region "Declare K8055(D) functions"
    ' Provided K8055 funtions.
    ' For test and debug purposes only (not needed by the Class)
    ' - Visual Studio 2008/2010
    ' - Windows 7/Vista (32 & 64 bit), XP, 2000

    ' Connect to device with CardAddress, returns Success: 0..3
    Private Declare Function OpenDevice Lib "k8055d.dll" (ByVal CardAddress As Integer) As Integer

    Private Declare Sub CloseDevice Lib "k8055d.dll" ()

    'Get K8055 version
    Private Declare Function Version Lib "k8055d.dll" () As Integer

    'Check for K8055 device on all 4 addresses, returns:
    'Bit0 = Device found on address 0,1,2,3    if Set
    Private Declare Function SearchDevices Lib "k8055d.dll" () As Integer

    'Switching between multiple connected K8055
    'CardAddress = 0..3:  Returns old address or error:ff
    Private Declare Function SetCurrentDevice Lib "k8055d.dll" (ByVal CardAddress As Integer) As Integer

    'Read Analog value on Channel(1..2)
    '8-Bit Data: 0..255 returned
    Private Declare Function ReadAnalogChannel Lib "k8055d.dll" (ByVal Channel As Integer) As Integer

    'Read both Analog values (Data= channels 1 and 2)
    Private Declare Sub ReadAllAnalog Lib "k8055d.dll" (ByRef Data1 As Integer, ByRef Data2 As Integer)

    'Set Analog output on Channel(1 or 2) analog value=0..255
    Private Declare Sub OutputAnalogChannel Lib "k8055d.dll" (ByVal Channel As Integer, ByVal Data As Integer)

    'Set both analog outputs to data0..255 resp.Data1..255
    Private Declare Sub OutputAllAnalog Lib "k8055d.dll" (ByVal Data1 As Integer, ByVal Data2 As Integer)

    ' Set "Digital" Analog output to 0%
    Private Declare Sub ClearAnalogChannel Lib "k8055d.dll" (ByVal Channel As Integer)

    ' Set both analog outputs to 100%
    Private Declare Sub SetAllAnalog Lib "k8055d.dll" ()

    ' Set both analog outputs to 0%
    Private Declare Sub ClearAllAnalog Lib "k8055d.dll" ()

    Private Declare Sub SetAnalogChannel Lib "k8055d.dll" (ByVal Channel As Integer)

    'Digital input/output functions:

    'Write Channel1..8 Data=0..255 with bit0=Channel1,bit1=Channel2...bit7=channel8
    Private Declare Sub WriteAllDigital Lib "k8055d.dll" (ByVal Data As Integer)

    'Set/Clear single digital channel (1..8)
    Private Declare Sub ClearDigitalChannel Lib "k8055d.dll" (ByVal Channel As Integer)

    Private Declare Sub ClearAllDigital Lib "k8055d.dll" ()

    Private Declare Sub SetDigitalChannel Lib "k8055d.dll" (ByVal Channel As Integer)

    Private Declare Sub SetAllDigital Lib "k8055d.dll" ()

    'Read Digital channels, Channel=1..5:
    Private Declare Function ReadDigitalChannel Lib "k8055d.dll" (ByVal Channel As Integer) As Boolean

    'Read All digital channels as mask :
    'Bit0=Data of Channel 1, Bit1=Data of Channel 2... Bit4=Data of channel 5
    Private Declare Function ReadAllDigital Lib "k8055d.dll" () As Integer

    'Read /Reset 32-bit Counter value (CounterNr= 1..2)
    Private Declare Function ReadCounter Lib "k8055d.dll" (ByVal CounterNr As Integer) As Integer

    Private Declare Sub ResetCounter Lib "k8055d.dll" (ByVal CounterNr As Integer)

    'Set debouncetime of Counter (=0...1000 msec) (Debouncetime div=  1 msec)
    Private Declare Sub SetCounterDebounceTime Lib "k8055d.dll" (ByVal CounterNr As Integer, ByVal DebounceTime As Integer)
#End Region

    ' Constants for channels
    Const MAX_ANALOG_OUTPUTS As Integer = 2
    Const MAX_ANALOG_INPUTS As Integer = 2
    Const MAX_DIGITAL_OUTPUTS As Integer = 8
    Const MAX_DIGITAL_INPUTS As Integer = 5

    ' Events (throw always)
    Public Event AnalogInputChanged(ByVal channel As Integer, ByVal Value As Integer)
    Public Event digitalInputChanged(ByVal channel As Integer, ByVal Value As Boolean)
    Public Event readCycleCompleted()

    ' Internal arrays (cached values)
    Private digitalOutputChannels(MAX_DIGITAL_OUTPUTS) As Boolean ' Physically present do digital channels
    ''' <summary>
    ''' Each array's upper bound is its MAX constant, so channel numbers 1..MAX index it directly.
    ''' Index 0 is never used, and a channel above MAX throws IndexOutOfRangeException.
    ''' </summary>
    Private digitalInputChannels(MAX_DIGITAL_INPUTS) As Boolean ' Physically present do digital channels
    Private analogOutputChannels(MAX_ANALOG_OUTPUTS) As Integer ' Physically present analog channels
    Private analogInputChannels(MAX_ANALOG_INPUTS) As Integer ' Physically present analog channels

    ' Timer
    WithEvents readTimer As New Windows.Forms.Timer() ' Timer to trigger the readCycle
    ''' <summary>
    ''' This flag gates both the tick handler and the cached reads. The timer itself keeps ticking
    ''' either way.
    ''' </summary>
    Private _timerEnabled As Boolean = False
    Private _timerInterval As Integer = 1000
    Public Property timerEnabled() As Boolean
        Get
            Return _timerEnabled
        End Get
        Set(ByVal value As Boolean)
            _timerEnabled = value
            ' Turning polling off also turns caching off, so reads go back to the driver. Turning
            ' polling on again does not restore caching.
            If Not _timerEnabled Then
                _cacheEnabled = False
            End If
        End Set
    End Property
    Public Property timerInterval() As Integer
        Get
            Return _timerInterval
        End Get
        Set(ByVal value As Integer)
            _timerInterval = value
            ' The Forms timer rejects values below 1 with an exception, and by then _timerInterval
            ' has already been stored.
            readTimer.Interval = _timerInterval
        End Set
    End Property

    ' Connectionstatus 
    Private _connected As Boolean = False
    Public ReadOnly Property isConnected() As Boolean
        Get
            Return _connected
        End Get
    End Property

    ' Cacheing
    Private _cacheEnabled As Boolean = True
    ''' <summary>
    ''' This is an Integer view of a Boolean field. Any nonzero value sets it, and the getter
    ''' returns -1 for True.
    ''' </summary>
    Public Property cacheEnabled() As Integer
        Get
            Return _cacheEnabled
        End Get
        Set(ByVal value As Integer)
            _cacheEnabled = value
        End Set
    End Property

    ' State (when true, the initilizeConnection Method was called)
    Private _initState As Boolean = False

#Region "Digital input/output methods"
    ' Digital input/output methods
    Public Sub setDigitalOutput(ByVal channel As Integer)
        SetDigitalChannel(channel)
        ' The driver call comes first, then the cache. getDigitalOutput only reflects changes made
        ' through this class.
        digitalOutputChannels(channel) = True
    End Sub

    Public Sub clearDigitalOutput(ByVal channel As Integer)
        ClearDigitalChannel(channel)
        digitalOutputChannels(channel) = False
    End Sub

    Public Function getDigitalOutput(ByVal channel As Integer)
        ' This is the last value set through this class, not a read from the board.
        Return digitalOutputChannels(channel)
    End Function

    Public Sub setAllDigitalOutputs()
        SetAllDigital()
        For i = 1 To K8055.MAX_DIGITAL_OUTPUTS
            digitalOutputChannels(i) = True
        Next
    End Sub

    Public Sub clearAllDigtalOutputs()
        ClearAllDigital()
        For i = 1 To K8055.MAX_DIGITAL_OUTPUTS
            digitalOutputChannels(i) = False
        Next
    End Sub

    Public Function getDigitalInput(ByVal channel As Integer) As Boolean
        ' Methode wird nur aus dem Cache bedient, wenn alle Events aktiv und Cache aktiviert und Init-Status abgeschlossen
        If _timerEnabled And _cacheEnabled And Not _initState Then
            Return digitalInputChannels(channel)
        Else
            Return ReadDigitalChannel(channel)
        End If
    End Function

    Public Function getAllDigitalInput() As Integer
        ' Methode wird nur aus dem Cache bedient, wenn alle Events aktiv und Cache aktiviert und Init-Status abgeschlossen
        If _timerEnabled And _cacheEnabled And Not _initState Then
            Dim Value As Integer = 0
            For i As Integer = 1 To K8055.MAX_DIGITAL_INPUTS
                If digitalInputChannels(i) Then
                    ' This rebuilds the driver's mask layout. For example, channels 1 and 3 set
                    ' gives 1 + 4 = 5.
                    Value = Value + 2 ^ (i - 1)
                End If
            Next
            Return Value
        Else
            Return (ReadAllDigital())
        End If
    End Function

    Public Sub setCounterDebounceTime_(ByVal CounterNr As Integer, ByVal debounceTime As Integer)
        SetCounterDebounceTime(CounterNr, debounceTime)
    End Sub

    Public Sub resetCounter_(ByVal CounterNr As Integer)
        ResetCounter(CounterNr)
    End Sub

    Public Function readCounter_(ByVal CounterNr As Integer) As Integer
        Return ReadCounter(CounterNr)
    End Function
#End Region


#Region "Connection methods"
    ' Connection methods
    Private Sub initializeConnection()
        ' Every connect drives all outputs to zero. It also flags the caches as stale until the
        ' first tick.
        clearAllAnalogOutputs()
        clearAllDigtalOutputs()
        _initState = True
    End Sub

    Public Function connect(ByVal cardAddress As Integer) As Boolean
        Return connectDevice(cardAddress)
    End Function

    Public Function connect(ByVal SK5 As Boolean, ByVal SK6 As Boolean) As Boolean
        ' Jumpers map to addresses like this: none gives 3, SK5 alone gives 2, SK6 alone gives 1,
        ' and both give 0.
        Dim cardAddress As Integer = 3
        If SK5 Then cardAddress = cardAddress - 1
        If SK6 Then cardAddress = cardAddress - 2
        Return connectDevice(cardAddress)
    End Function

    Private Function connectDevice(ByVal CardAddress As Integer) As Boolean
        Dim RC As Integer
        If instanceCount = 0 Then
            RC = OpenDevice(CardAddress)
            ' This runs even when OpenDevice fails. Only return codes 0..3 count as connected and
            ' increment instanceCount.
            initializeConnection()
            Select Case RC
                Case 0, 1, 2, 3
                    _connected = True
                    instanceCount = instanceCount + 1
                    Return True
                Case Else
                    _connected = False
                    Return False
            End Select
        Else
            ' Err.Raise throws, so the Return below is not reached.
            Err.Raise(Number:=&H80040201, Description:="Only one Object of the K8055 class can be connected to the card at a time! Second connection refused!")
            Return False
        End If
    End Function

    Shared Sub New()
        instanceCount = 0
    End Sub


    Public Sub disconnect()
        ' Only the connected instance drops the count and closes the device.
        If _connected Then
            instanceCount = instanceCount - 1
            CloseDevice()
        End If
        _connected = False
    End Sub

    Public Function getVersion() As Integer
        Return Version()
    End Function
    ''' <summary>
    ''' Shared, so the count covers every instance in the process.
    ''' </summary>
    Private Shared instanceCount As Integer
#End Region


#Region "Analog output methods"
    ' Analog output methods
    Public Sub setAllAnalogOutputsToMax()
        SetAllAnalog()
        For channel = 1 To K8055.MAX_ANALOG_OUTPUTS
            ' 255 is the full-scale value of the 8-bit output.
            analogOutputChannels(channel) = 255
        Next
    End Sub

    Public Sub clearAllAnalogOutputs()
        ClearAllAnalog()
        For channel = 1 To K8055.MAX_ANALOG_OUTPUTS
            analogOutputChannels(channel) = 0
        Next
    End Sub

    Public Sub setAnalogOutputToMax(ByVal channel As Integer)
        SetAnalogChannel(channel)
        analogOutputChannels(channel) = 255
    End Sub

    Public Sub cleartAnalogOutput(ByVal channel As Integer)
        ClearAnalogChannel(channel)
        analogOutputChannels(channel) = 0
    End Sub

    Public Sub setAnalogOutputToValue(ByVal channel As Integer, ByVal value As Integer)
        OutputAnalogChannel(channel, value)
        analogOutputChannels(channel) = value
    End Sub

    Public Sub setAllAnalogOutputsToValue(ByVal value1 As Integer, ByVal value2 As Integer)
        OutputAllAnalog(value1, value2)
        analogOutputChannels(1) = value1
        analogOutputChannels(2) = value2
    End Sub

    Public Function getAnalogOutput(ByVal channel As Integer) As Integer
        Return analogOutputChannels(channel)
    End Function
#End Region


#Region "Analog input functions"
    ' Analog input methods
    Public Function ReadAnalogInput(ByVal channel As Integer)
        ' Methode wird nur aus dem Cache bedient, wenn alle Events aktiv und Cache aktiviert und Init-Status abgeschlossen
        If _timerEnabled And _cacheEnabled And Not _initState Then
            Return analogInputChannels(channel)
        Else
            Return ReadAnalogChannel(channel)
        End If
    End Function

    Public Sub readAllAnalogInputs(ByRef data1 As Integer, ByRef data2 As Integer)
        ' Methode wird nur aus dem Cache bedient, wenn alle Events aktiv und Cache aktiviert und Init-Status abgeschlossen
        If _timerEnabled And _cacheEnabled And Not _initState Then
            data1 = analogInputChannels(1)
            data2 = analogInputChannels(2)
        Else
            ReadAllAnalog(data1, data2)
        End If
    End Sub
#End Region


#Region "Event code (readTimer)"
    ' Events handling
    Public Sub New()
        ' Polling is off by default, but the timer still runs.
        _timerEnabled = False
        initializeTimer()
    End Sub

    Public Sub New(ByVal enableEvents As Boolean)
        _timerEnabled = enableEvents
        initializeTimer()
    End Sub

    Public Sub New(ByVal enableEvents As Boolean, ByVal interval As Integer)
        _timerEnabled = enableEvents
        _timerInterval = interval
        initializeTimer()
    End Sub

    Private Sub initializeTimer()
        ' Reassigning the WithEvents field keeps readTimer_Cacher attached to the new timer.
        readTimer = New Windows.Forms.Timer()
        ' The timer is always started. Ticks return early unless polling is enabled and the device
        ' is connected.
        readTimer.Enabled = True
        readTimer.Interval = _timerInterval
    End Sub

    ' This method reads all K8055 inputs and cache the current Values in the K8055 class
    ' Events will be thrown only for the inputs (analog/digital), that changed 
    Private Sub readTimer_Cacher(ByVal sender As Object, ByVal e As System.EventArgs) Handles readTimer.Tick
        If _timerEnabled And _connected Then

            ' The first tick after connecting marks the caches as valid for the digital and
            ' readAll reads.
            _initState = False

            ' cacheDigitalInput
            Dim digitalDataValue As Integer
            Dim digitalInputState As Integer
            Dim digitaldataChangedMask(MAX_DIGITAL_INPUTS) As Integer

            digitalDataValue = ReadAllDigital()
            For channel = 1 To K8055.MAX_DIGITAL_INPUTS
                ' The bit state is held as an Integer, with True stored as -1. For a mask of 5 on
                ' channel 3, 5 And 4 = 4 > 0, which gives -1.
                digitalInputState = (digitalDataValue And 2 ^ (channel - 1)) > 0 'Bitmask aus Wert ermitteln
                ' The result is nonzero when the cached bit differs from the new one. From a fresh
                ' cache, only the inputs that are set fire on the first tick.
                digitaldataChangedMask(channel) = Not (digitalInputChannels(channel) = digitalInputState) 'Event-Trigger Variable umkehren (changed = true)
                digitalInputChannels(channel) = digitalInputState ' Cache aktualisieren
            Next

            ' cacheAnalogInput
            Dim analogDataValue As Integer
            Dim analogDataIsChanged(MAX_ANALOG_INPUTS) As Integer
            For channel = 1 To K8055.MAX_ANALOG_INPUTS
                analogDataValue = ReadAnalogChannel(channel)
                ' Any difference in the 0..255 reading counts as a change, so noise of one step
                ' raises an event.
                analogDataIsChanged(channel) = Not (analogDataValue = analogInputChannels(channel)) 'Event-Trigger Variable ist changed (gleich ist nicht changed)
                analogInputChannels(channel) = analogDataValue ' Cache aktualisieren
            Next

            'Events triggern, wenn nötig
            For channel = 1 To K8055.MAX_DIGITAL_INPUTS
                If digitaldataChangedMask(channel) Then RaiseEvent digitalInputChanged(channel, digitalInputChannels(channel))
            Next

            For channel = 1 To K8055.MAX_ANALOG_INPUTS
                If analogDataIsChanged(channel) Then RaiseEvent AnalogInputChanged(channel, analogInputChannels(channel))
            Next

            ' This is raised on every polling tick, even when no input changed.
            RaiseEvent readCycleCompleted()
        End If
    End Sub
#End Region


End Class
