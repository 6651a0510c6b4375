''' <summary>The K8055 class's public calls, against the driver stand-in's board file.</summary>
Public Class K8055Tests

    ''' <summary>Runs a test with a card connected to the sample board, and disconnects it.</summary>
    Private Shared Sub WithCard(test As Action(Of K8055, String), Optional card As K8055 = Nothing)
        ' The sample board answers at card 3 with analog inputs 128 and 200, digital input byte 5
        ' (inputs 1 and 3 high), counter 1 at 12 and counter 2 at 0; the tests below assert
        ' against these numbers.
        Dim board = NewBoard("card 3 | A1 128 | A2 200 | I 5 | C1 12 | C2 0")
        ' A card passed in, such as a polling one with its handlers already attached, is connected
        ' in place of a new plain one.
        card = If(card, New K8055())
        Assert.True(card.connect(3))
        Try
            test(card, board)
        Finally
            ' Disconnecting in Finally matters because a second instance is refused while one
            ' holds the board, so a card left connected by a failed test would break the tests
            ' after it.
            card.disconnect()
        End Try
    End Sub

    <Fact>
    Public Sub Connect_ByAddressOrJumpers_OneInstanceAtATime()
        ' Only card 2 exists, so address 3 fails while the jumper arguments (True, False) find it.
        Dim board = NewBoard("card 2")
        Dim card As New K8055()
        Assert.False(card.connect(3))
        Assert.False(card.isConnected)
        Assert.True(card.connect(True, False))
        Assert.True(card.isConnected)
        Assert.Equal(1, card.getVersion())
        ' A second instance fails with an exception, not with a False result, while the first is
        ' still connected.
        Dim refused = Assert.ThrowsAny(Of Exception)(Function() New K8055().connect(2))
        Assert.Contains("Second connection refused", refused.Message)
        card.disconnect()
        Assert.False(card.isConnected)

        ' Each triple is the two jumper flags and the address the board is moved to; with card 2
        ' above, the first flag takes 1 and the second takes 2 off 3, so (False, True) finds card
        ' 1 and (True, True) card 0.
        For Each jumpers In {({False, False, 3}), ({False, True, 1}), ({True, True, 0})}
            SetBoardValue(board, "card", jumpers(2))
            Assert.True(card.connect(jumpers(0), jumpers(1)))
            card.disconnect()
        Next
    End Sub

    <Fact>
    Public Sub DigitalOutputs_SetAndClearOneOrAll()
        WithCard(Sub(card, board)
                     card.setDigitalOutput(1)
                     card.setDigitalOutput(3)
                     ' Outputs 1 and 3 are bits 0 and 2 of the output byte, 1 + 4 = 5; clearing
                     ' output 1 leaves 4, and all eight set give 255.
                     Assert.Equal(5, BoardValue(board, "O"))
                     card.clearDigitalOutput(1)
                     Assert.Equal(4, BoardValue(board, "O"))
                     Assert.False(card.getDigitalOutput(1))
                     Assert.True(card.getDigitalOutput(3))
                     card.setAllDigitalOutputs()
                     Assert.Equal(255, BoardValue(board, "O"))
                     Assert.True(card.getDigitalOutput(8))
                     card.clearAllDigtalOutputs()
                     Assert.Equal(0, BoardValue(board, "O"))
                     Assert.False(card.getDigitalOutput(3))
                 End Sub)
    End Sub

    <Fact>
    Public Sub DigitalInputs_FromTheBoardOrFromThePollingCache()
        ' The card built with True and 10 is the one WithCard receives below, so cycles counts the
        ' read cycles it completes.
        Dim polled As New K8055(True, 10)
        Dim cycles = 0
        AddHandler polled.readCycleCompleted, Sub() cycles += 1
        WithCard(Sub(card, board)
                     Assert.True(card.getDigitalInput(1))
                     Assert.False(card.getDigitalInput(2))
                     Assert.Equal(5, card.getAllDigitalInput())
                     Assert.True(WaitFor(Function() cycles > 0))
                     ' Right after the board changes to 2 the reads still return 5, so with the
                     ' cache on they come from the last polled values, not from the board.
                     SetBoardValue(board, "I", 2)
                     Assert.True(card.getDigitalInput(1))
                     Assert.Equal(5, card.getAllDigitalInput())
                     ' With the cache off the same calls read the board: input 1 is low and the
                     ' byte is 2.
                     card.cacheEnabled = False
                     Assert.False(card.getDigitalInput(1))
                     Assert.Equal(2, card.getAllDigitalInput())
                 End Sub, polled)
    End Sub

    <Fact>
    Public Sub Counters_ReadResetAndDebounce()
        WithCard(Sub(card, board)
                     ' Counter 1 starts at the board's 12 and reads 0 after a reset; the debounce
                     ' time for counter 2 lands as 30 in the board's T2 entry.
                     Assert.Equal(12, card.readCounter_(1))
                     card.resetCounter_(1)
                     Assert.Equal(0, card.readCounter_(1))
                     card.setCounterDebounceTime_(2, 30)
                     Assert.Equal(30, BoardValue(board, "T2"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub AnalogOutputs_ValueMaxAndClear()
        WithCard(Sub(card, board)
                     card.setAnalogOutputToValue(1, 100)
                     card.setAnalogOutputToMax(2)
                     Assert.Equal({100, 255}, {BoardValue(board, "DA1"), BoardValue(board, "DA2")})
                     Assert.Equal({100, 255}, {card.getAnalogOutput(1), card.getAnalogOutput(2)})
                     card.cleartAnalogOutput(2)
                     Assert.Equal(0, BoardValue(board, "DA2"))
                     card.setAllAnalogOutputsToValue(10, 20)
                     Assert.Equal({10, 20}, {BoardValue(board, "DA1"), card.getAnalogOutput(2)})
                     card.setAllAnalogOutputsToMax()
                     Assert.Equal({255, 255}, {BoardValue(board, "DA2"), card.getAnalogOutput(1)})
                     card.clearAllAnalogOutputs()
                     Assert.Equal({0, 0}, {BoardValue(board, "DA1"), card.getAnalogOutput(2)})
                 End Sub)
    End Sub

    <Fact>
    Public Sub AnalogInputs_OneOrBoth()
        WithCard(Sub(card, board)
                     Assert.Equal(200, card.ReadAnalogInput(2))
                     Dim data1, data2 As Integer
                     ' Both analog inputs come back through the two ByRef arguments, 128 and 200
                     ' as on the board.
                     card.readAllAnalogInputs(data1, data2)
                     Assert.Equal({128, 200}, {data1, data2})
                 End Sub)
    End Sub

    <Fact>
    Public Sub Polling_RaisesEventsForChangedInputsOnly()
        Dim polled As New K8055(True, 20)
        Dim events As New List(Of String)
        AddHandler polled.AnalogInputChanged, Sub(channel, value) events.Add("A" & channel & "=" & value)
        AddHandler polled.digitalInputChanged, Sub(channel, value) events.Add("I" & channel & "=" & value)
        AddHandler polled.readCycleCompleted, Sub() events.Add("cycle")
        WithCard(Sub(card, board)
                     Assert.Equal(128, card.ReadAnalogInput(1))
                     Assert.True(WaitFor(Function() events.Contains("cycle")))
                     ' The first cycle reports each input that is high or nonzero, digital ones
                     ' before analog ones, then the cycle event; input 2, still low, raises
                     ' nothing.
                     Assert.Equal({"I1=True", "I3=True", "A1=128", "A2=200", "cycle"}, events)
                     events.Clear()
                     SetBoardValue(board, "A1", 50)
                     Assert.True(WaitFor(Function() events.Contains("cycle")))
                     ' After A1 changes to 50, the next cycle reports only that input.
                     Assert.Equal({"A1=50", "cycle"}, events)
                     Assert.Equal(50, card.ReadAnalogInput(1))

                     card.timerEnabled = False
                     events.Clear()
                     ' A condition that never holds makes WaitFor pump messages for the full 100
                     ' ms; with timerEnabled off, no event may arrive in that time, not even a
                     ' cycle.
                     WaitFor(Function() False, 100)
                     Assert.Empty(events)
                 End Sub, polled)
    End Sub

End Class
