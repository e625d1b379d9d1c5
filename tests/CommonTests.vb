''' <summary>
''' Checks the shared helpers and file round trips against the program's module-level state, so each
''' test sets the globals it reads and puts back the language it changes.
''' </summary>
Public Class CommonTests
    <Fact>
    Sub NumberRules()
        ' The CRC registers start at 255 each, the Modbus start of &HFFFF, and Calc_CRC folds in
        ' one byte per call.
        CRCH = 255 : CRCL = 255
        For Each b As Byte In {&H1, &H3, &H0, &H0, &H0, &HA}
            Calc_CRC(b)
        Next
        ' The read request 01 03 00 00 00 0A ends with CRC low byte C5 and high byte CD.
        Assert.Equal({&HC5, &HCD}, {CInt(CRCL), CInt(CRCH)})

        ' 16-bit words are reinterpreted by bit pattern: 65535 is -1 and 32768 is the lowest
        ' Short.
        Assert.Equal({-1S, Short.MinValue, Short.MaxValue}, {Cint16(65535), Cint16(32768), Cint16(32767)})
        Assert.Equal({65535US, 32768US, 32767US}, {Cuint16(-1), Cuint16(-32768), Cuint16(32767)})
        ' Applies the same reinterpretation to 32-bit values.
        Assert.Equal({-1, Integer.MinValue, Integer.MaxValue}, {Cint32(4294967295UI), Cint32(2147483648UI), Cint32(2147483647UI)})

        Assert.Equal({"12.34", "123.4"}, {Calc_Current(1234), Calc_Current(32768 + 1234)})
        Assert.Equal({"9.99", "10.0", "100"}, {Calc_Point(999), Calc_Point(1000), Calc_Point(10000)})
        ' Bit 2 of 5 is set and bit 1 is not.
        Assert.Equal({True, False, True}, {BitState(5, 2), BitState(5, 1), BitState(2, 9)})
    End Sub

    <Fact>
    Sub InfoPicksTheTableByLanguage()
        LanguageSoft = Language.简体中文
        Assert.Equal("已连接", Info(info_Text.已连接))
        LanguageSoft = Language.其它
        Assert.Equal("COM OK", Info(info_Text.已连接))
        ' Restores the language, because other tests read it.
        LanguageSoft = Language.简体中文
    End Sub

    <Fact>
    Sub SaveFileWritesWhatOpenFileReads()
        ' Sets thirteen configuration words.
        IndataConfig = {220, 50, 60, 128, 50, 1, 1, 4, 0, 10, 30, 98, 5}
        ' Names with other extensions are refused.
        Assert.False(SaveFile("a.hg"))
        Assert.False(SaveFile(Path.Combine(Path.GetTempPath(), "config.txt")))

        Dim name = Path.Combine(Path.GetTempPath(), "config.HGM")
        Assert.True(SaveFile(name))
        Dim fileNum = FreeFile()
        Dim field As String = ""
        Dim values As New List(Of UShort)
        Dim value As UShort
        ' The file holds ModName as its first field, then each word in order.
        FileOpen(fileNum, name, OpenMode.Input)
        Input(fileNum, field)
        While Not EOF(fileNum)
            Input(fileNum, value)
            values.Add(value)
        End While
        FileClose(fileNum)
        Assert.Equal(ModName, field)
        Assert.Equal(IndataConfig, values.ToArray())
    End Sub

    <Fact>
    Sub SaveConfigStoresWhatSysInitReads()
        ModAddr = 7 : LanguageSoft = 1 : ComPort = "/dev/ttyUSB5"
        OperatePW(0, 0) = "u1" : OperatePW(0, 1) = "u2" : OperatePW(1, 0) = "ad"
        SaveConfig()
        ' Clearing the globals first means the assertion can pass only if SysInit reloaded the
        ' stored values.
        ModAddr = 0 : LanguageSoft = 0 : ComPort = "" : OperatePW = New String(1, 1) {}
        SysInit()
        Assert.Equal({"7", "1", "/dev/ttyUSB5", "u1", "u2", "ad"}, {CStr(ModAddr), CStr(LanguageSoft), ComPort, OperatePW(0, 0), OperatePW(0, 1), OperatePW(1, 0)})
        LanguageSoft = 0
    End Sub
End Class
