<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test opens Form1 as My.Application does, in a new working folder, and reads what the
' device stand-in was sent: one line for each open of the device.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own random temp folder, so the address file and log from one test never
    ''' reach another.
    ''' </summary>
    ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ReadOnly log As String = Path.Combine(folder, "device.log")
    Dim form As i2c_fe.Form1

    ''' <summary>
    ''' The working folder and environment are process-wide, which is why the assembly attribute
    ''' turns off parallel tests.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        Environment.SetEnvironmentVariable("I2CFE_LOG", log)
        Environment.SetEnvironmentVariable("I2CFE_UNPLUGGED", Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
        ' Step out of the folder first so it is no longer the current directory when it is
        ' deleted.
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(folder, True)
    End Sub

    ' Opens the window; unless keepStart, forgets what the start sent.
    Sub Start(Optional keepStart As Boolean = False)
        ' Clearing the log first means Sent shows only what this form sent.
        File.Delete(log)
        form = New i2c_fe.Form1
        form.Show()
        If Not keepStart Then File.Delete(log)
    End Sub

    Function Sent() As String()
        If Not File.Exists(log) Then Return New String() {}
        Return File.ReadAllLines(log)
    End Function

    Function Find(name As String) As Object
        ' Searches nested controls too, and (0) throws if no control has that name. The Object
        ' result lets tests reach control members late-bound.
        Return form.Controls.Find(name, True)(0)
    End Function

    Function Status() As String
        Return Find("StatusStrip1").Items(0).Text
    End Function

    Shared Function Command(slave As Integer, data As String) As String()
        ' One device write as four log lines: slave address, start, data, stop. In the data line,
        ' the number after 9 matches the count of bytes that follow.
        Return {"8 " & slave, "2", data, "4"}
    End Function

    <Fact>
    Sub StartReadsDefaultsFillsListsAndSendsStartingState()
        Start(keepStart:=True)
        Assert.Equal(16, Find("cbAtten").Items.Count)
        Assert.Equal("30 dB", Find("cbAtten").Items(15))
        Assert.Equal("Spare2", Find("rb11").Text)
        ' At start, the band chip 66 gets two frames, then filter 68, LO 28 and mixer bias 26 get
        ' one each, with the default values.
        Assert.Equal(Command(66, "9 2 0 0").Concat(Command(66, "9 2 1 0")).Concat(Command(68, "9 1 0")) _
                     .Concat(Command(28, "9 2 8 0")).Concat(Command(26, "9 2 8 0")), Sent())
        Assert.Equal("Ok", Status())
    End Sub

    <Fact>
    Sub SetSlaveAddressSendsTheSlaveValue()
        Start()
        Find("upDwnSlaveAddress").Value = 80
        Find("btnSetSlaveAddress").PerformClick()
        Assert.Equal({"8 80"}, Sent())
        Assert.Equal("Ok", Status())
    End Sub

    <Fact>
    Sub StartI2CSendsStart()
        Start()
        Find("btnStartI2C").PerformClick()
        Assert.Equal({"2"}, Sent())
    End Sub

    <Fact>
    Sub SendDataSendsOneDataByte()
        Start()
        Find("upDwnData").Value = 200
        Find("btnSendData").PerformClick()
        Assert.Equal({"9 1 200"}, Sent())
        Assert.Equal("Ok", Status())
    End Sub

    <Fact>
    Sub StopI2CSendsStop()
        Start()
        Find("btnStop").PerformClick()
        Assert.Equal({"4"}, Sent())
    End Sub

    <Fact>
    Sub BandButtonSetsItsBitInTheHighByte()
        Start()
        Find("rb5").PerformClick()
        ' rb5 gives 1 << 5 = 32 in the high byte.
        Assert.Equal(Command(66, "9 2 32 0"), Sent())
    End Sub

    <Fact>
    Sub BandChangeKeepsAttenuatorBitsAndBands8To11UseTheLowByte()
        Start()
        Find("cbAtten").SelectedIndex = 5
        Find("rb3").PerformClick()
        Find("rb10").PerformClick()
        ' Index 5 puts 5 << 4 = 80 in the low byte. rb3 then sets high byte 8 and keeps 80. rb10
        ' clears the high byte and adds bit 10 − 8 = 2, giving 4, so 80 + 4 = 84.
        Assert.Equal(Command(66, "9 2 1 80").Concat(Command(66, "9 2 8 80")).Concat(Command(66, "9 2 0 84")), Sent())
    End Sub

    <Fact>
    Sub AttenuatorGoesIntoBits4To7AndKeepsTheBand()
        Start()
        Find("cbAtten").SelectedIndex = 3
        Assert.Equal(Command(66, "9 2 1 48"), Sent())
    End Sub

    <Fact>
    Sub AttenuatorChangeDropsTheOldAttenuatorBitsAndKeepsLowBandBits()
        Start()
        Find("rb9").PerformClick()
        Find("cbAtten").SelectedIndex = 15
        Find("cbAtten").SelectedIndex = 2
        ' rb9 gives low byte 2. Index 15 gives 240 + 2 = 242. Index 2 replaces the 240 with 32,
        ' giving 34.
        Assert.Equal(Command(66, "9 2 0 2").Concat(Command(66, "9 2 0 242")).Concat(Command(66, "9 2 0 34")), Sent())
    End Sub

    <Fact>
    Sub FilterSendsTheListIndexToTheFilterChip()
        Start()
        Find("cbFilter").SelectedIndex = 1
        Assert.Equal(Command(68, "9 1 1"), Sent())
    End Sub

    <Fact>
    Sub LOScrollShowsTheVoltageAndSendsHighByteFirst()
        Start()
        Find("HScrollBar1").Value = 4095
        ' 4095 × 5 / 4096 = 4.99878 is shown as 4.9988. 4095 = 15 × 256 + 255.
        Assert.Equal(" 4.9988 V", Find("lblLO").Text)
        Assert.Equal(Command(28, "9 2 15 255"), Sent())
    End Sub

    <Fact>
    Sub MixerBiasScrollShowsTheVoltageAndSendsToTheBiasDac()
        Start()
        Find("HScrollBar2").Value = 1000
        ' 1000 × 5 / 4096 = 1.22070, and 1000 = 3 × 256 + 232.
        Assert.Equal(" 1.2207 V", Find("lblMixerBias").Text)
        Assert.Equal(Command(26, "9 2 3 232"), Sent())
    End Sub

    <Fact>
    Sub SlaveAddressesAreUsedSavedOnCloseAndReadAtTheNextStart()
        Start()
        Find("upDwnFilter").Value = 40
        Find("cbFilter").SelectedIndex = 1
        Assert.Equal(Command(40, "9 1 1"), Sent())
        form.Close()
        ' Addresses are saved in the order bands, filter, LO, mixer bias.
        Assert.Equal("66 40 28 26", File.ReadAllLines("slavesaddress.txt")(0))
        Start(keepStart:=True)
        Assert.Equal("8 40", Sent()(8))
    End Sub

    <Fact>
    Sub AShortAddressLineKeepsTheDefaultsOfTheRest()
        File.WriteAllText("slavesaddress.txt", "70 72" & vbLf)
        Start()
        ' NumericUpDown.Value is Decimal, hence the D suffix.
        Assert.Equal({70D, 72D, 28D, 26D}, {Find("upDwnBands").Value, Find("upDwnFilter").Value, Find("UpDwnLO").Value, Find("UpDwnMixerBias").Value})
    End Sub

    <Fact>
    Sub NoAdapterShowsUsbDisconnectedAndSendsNothing()
        Environment.SetEnvironmentVariable("I2CFE_UNPLUGGED", "1")
        ' The start is kept here to show that nothing was sent, not even the starting state.
        Start(keepStart:=True)
        Find("btnStop").PerformClick()
        Assert.Equal("USB disconnected.", Status())
        Assert.Empty(Sent())
    End Sub
End Class
