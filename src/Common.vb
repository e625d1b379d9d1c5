''' <summary>
''' Carries the Modbus RTU link to the module, plus small conversion helpers. ReadModConfig,
''' WriteConfig and the HGM501 steps all reach the device through ReadWriteData. ReadWriteData
''' builds an 8-byte request and adds a CRC computed by Calc_CRC and ShiftR in the shared CRCH and
''' CRCL bytes. It then waits for the reply under the Tmr_Rxd timeout, checks the reply's CRC and
''' unpacks it into InData, while Com_Hold marks the transfer as in progress. SysInit and SaveConfig
''' move settings between My.Settings and the globals in Define.
''' </summary>
Module Common
    Public WithEvents Tmr_Rxd As New System.Windows.Forms.Timer
    Public Sub SysInit()
        Dim tmpProcess As String
        Dim ProCount As Integer
        Dim Cnt As Short
        ' Another running process with this name means a second copy is open, so a message is
        ' shown and the main form is closed.
        tmpProcess = Process.GetCurrentProcess.ProcessName
        ProCount = Process.GetProcessesByName(tmpProcess).Length
        If ProCount > 1 Then
            MsgBox(Info(Initial_Value.info_Text.应用程序已打开))
            FrmMain.Close()
        End If
        tmpProcess = Nothing
        ProCount = Nothing
        Cnt = Nothing
        ' Offers slave addresses 1 to 254; BeginUpdate avoids a redraw for every add.
        With FrmMain.ModAddrToolStripComboBox
            .BeginUpdate()
            For Cnt = 1 To 254
                .Items.Add(Cnt)
            Next
            .EndUpdate()
        End With
        ' SaveConfig writes these same fields back; OperatePW(1, 1) is not stored.
        ModAddr = My.Settings.ModAddr
        LanguageSoft = My.Settings.Language
        ComPort = My.Settings.ComPort
        OperatePW(0, 0) = My.Settings.User1
        OperatePW(0, 1) = My.Settings.User2
        OperatePW(1, 0) = My.Settings.Admin
    End Sub
    Public Sub SaveConfig()
        My.Settings.ModAddr = ModAddr
        My.Settings.Language = LanguageSoft
        My.Settings.ComPort = ComPort
        My.Settings.User1 = OperatePW(0, 0)
        My.Settings.User2 = OperatePW(0, 1)
        My.Settings.Admin = OperatePW(1, 0)
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Accepts only names that end in .hgm in any case and are at least five characters long, such
    ''' as "a.hgm". It writes ModName, then each IndataConfig value as text, and returns True only
    ''' if no exception occurs.
    ''' </summary>
    Public Function SaveFile(ByVal FileName As String) As Boolean
        Dim IPCH As Integer
        SaveFile = False
        If Len(FileName) < 5 Then Exit Function
        If LCase(Mid(FileName, Len(FileName) - 3, 4)) <> ".hgm" Then Exit Function
        ReadWriteFlag = False
        fr.Enabled = False
        fr.Enabled = True
        Try
            ' The Catch closes the same file number, so a failed write leaves no file open.
            IPCH = FreeFile()
            FileOpen(IPCH, FileName, OpenMode.Output)
            Write(IPCH, ModName)
            For Each IPCnt As UShort In IndataConfig
                Write(IPCH, CStr(IPCnt))
            Next
            FileClose(IPCH)
            SaveFile = True
        Catch ex As Exception
            FileClose(IPCH)
            SaveFile = False
        End Try
    End Function
    ''' <summary>
    ''' A LanguageSoft equal to Language.简体中文 selects the info_Text_C table; any other value selects
    ''' info_Text_E.
    ''' </summary>
    Public Function Info(ByVal inftxt As Initial_Value.info_Text) As String
        If LanguageSoft = Language.简体中文 Then
            Return Initial_Value.info_Text_C(inftxt)
        Else
            Return Initial_Value.info_Text_E(inftxt)
        End If
    End Function
    ''' <summary>
    ''' An open port already on ComPort is reused, and one on another name is reopened on ComPort. A
    ''' closed port whose last attempt on this same name failed is not retried, so the error box
    ''' shows once until ComPort changes.
    ''' </summary>
    Public Function OpenCom() As Boolean
        On Error GoTo COMErr
        If COM.IsOpen Then
            If COM.PortName <> ComPort Then
                COM.Close()
            Else
                Com_Err = False
                Return True
            End If
        Else
            If Com_Err And COM.PortName = ComPort Then
                Return False
            End If
        End If
        COM.PortName = ComPort
        COM.Open()
        Com_Err = False
        Return True
COMErr:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        Com_Err = True
        Return False
    End Function
    ''' <summary>
    ''' Reads as many registers as Data1 holds with function 3, starting at Addr, and copies InData
    ''' into Data1 in order; on failure Data1 is not touched.
    ''' </summary>
    Public Function ReadModConfig(ByRef Data1() As UShort, ByVal Addr As UShort) As Boolean
        Dim inFlag As Short
        Dim MeCnt As UShort
        ReadModConfig = False
        If ReadWriteData(ModAddr, &H3, Addr, CUShort(Data1.GetLongLength(0)), Nothing) Then
            For Each MeCnt In InData
                Data1(inFlag) = MeCnt
                inFlag += 1
            Next
            ReadModConfig = True
        Else
            ReadModConfig = False
        End If
    End Function
    ''' <summary>
    ''' Writes IndataConfig one register at a time with function 6 while updating the progress bar,
    ''' and does nothing while Com_Hold is set. Returns True only if the bar reached 100, which
    ''' happens when the last element was written.
    ''' </summary>
    Public Function WriteConfig() As Boolean
        Dim WriteLeng As UShort
        Dim ReaddAddr As UShort
        WriteConfig = False
        If Com_Hold Then
            Exit Function
        End If
LCount:
        For WriteLeng = 0 To CUShort(IndataConfig.GetLongLength(0) - 1)
            ' Elements 0 to 8 go to registers 0 to 8; elements 9 to 12 go to registers 18 to 21.
            ReaddAddr = WriteLeng
            Select Case WriteLeng
                Case 9
                    ReaddAddr = 18
                Case 10
                    ReaddAddr = 19
                Case 11
                    ReaddAddr = 20
                Case 12
                    ReaddAddr = 21
                Case Else
            End Select
            If Not ReadWriteData(ModAddr, &H6, ReaddAddr, IndataConfig(WriteLeng), Nothing) Then
                ' Retry decrements the index so that Next comes back to the same element. At index
                ' 0 the UShort cannot drop below zero, so the loop restarts at LCount instead.
                ' Cancel leaves the bar short of 100, which gives False.
                Select Case MsgBox(Info(Initial_Value.info_Text.写入数据失败), MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation)
                    Case MsgBoxResult.Retry
                        If WriteLeng > 0 Then
                            WriteLeng -= 1
                        Else
                            GoTo LCount
                        End If
                    Case Else
                        Exit For
                End Select
            Else
                ' A CancelFlag of zero, checked after each good write, ends the loop early; HGM501
                ' sets it back to 1 afterwards.
                If CancelFlag = Nothing Then
                    WriteConfig = False
                    FrmMain.StateToolStripProgressBar.Visible = False
                    FrmMain.BtnCancel.Visible = False
                    Exit For
                End If
            End If
            ' With 13 elements the divisor is 12, so index 6 shows 50 and index 12 shows 100.
            FrmMain.StateToolStripProgressBar.Value = WriteLeng * 100 / (IndataConfig.GetLongLength(0) - 1)
        Next
        If FrmMain.StateToolStripProgressBar.Value = 100 Then WriteConfig = True
        FrmMain.StateToolStripProgressBar.Visible = False
        FrmMain.BtnCancel.Visible = False
    End Function
    ''' <summary>
    ''' ByteNum is the expected reply length and is worked out from FunNum when left at 0. The
    ''' request holds Addr, FunNum, the start register and the count or value, then the CRC low byte
    ''' and high byte. Returns True when a reply passed its CRC check and sets ComData_Err to the
    ''' opposite.
    ''' </summary>
    Public Function ReadWriteData(ByVal Addr As Byte, ByVal FunNum As Byte, ByVal StartAddr As UShort, ByVal DataLeng As UShort, Optional ByVal ByteNum As UShort = 0) As Boolean
        Dim iFun As UShort
        Dim J As UShort
        Dim MaxByteLeng As UShort
        Dim CntLeng As UShort = 0
        Dim ReadLeng As UShort = Nothing
        Dim WriteData As Boolean
        Dim VLeng As Byte = 3
        Dim V As Byte = 3
        Dim Data1() As Byte
        On Error GoTo Com_Rxd_Err
        ' The wait loops call DoEvents, so Com_Hold tells other code, such as WriteConfig, that a
        ' transfer is already running.
        Com_Hold = True
        Do
            ' Over USB the address byte becomes a rolling code from 1 to 255, where 255 wraps
            ' through 0 to 1. Reads are chunked at 93 registers over USB instead of 120.
            If USB_Com Then
                MaxByteLeng = 93
                If YzCode = 255 Then YzCode = Nothing
                YzCode += 1
                Addr = YzCode
            Else
                MaxByteLeng = 120
            End If
            ' Only function 3 is chunked: 200 registers over serial are read as 120 from
            ' StartAddr, then 80 from StartAddr + 120.
            If DataLeng > MaxByteLeng And FunNum = &H3 Then
                iFun = MaxByteLeng
            Else
                iFun = DataLeng
            End If
            Do
                WriteData = False
                If Com_Err Then
                    GoTo Com_Rxd_Err
                End If
                ' Reply sizes follow the Modbus frame of address, function, byte count, data and
                ' two CRC bytes. Function 3 or 4 with 11 registers gives ByteNum 27, with 22 data
                ' bytes (ReadLeng) from offset 3. Function 1 with 20 coils needs 3 data bytes, so
                ' ByteNum is 8.
                If ByteNum = Nothing Then
                    If FunNum = &H1 Then
                        If iFun <= 8 Then
                            ByteNum = 6
                        ElseIf iFun > 8 And iFun <= 16 Then
                            ByteNum = 7
                        Else
                            ByteNum = iFun \ 8 + IIf(iFun Mod 8 <> Nothing, 1, 0) + 5
                        End If
                        ReadLeng = ByteNum - 5
                        V = 3
                    ElseIf FunNum = &H3 Or FunNum = &H4 Then
                        ByteNum = iFun * 2 + 5
                        ReadLeng = ByteNum - 5
                        V = 3
                    ElseIf FunNum = &H5 Then
                        ByteNum = 8
                        ReadLeng = ByteNum - 6
                        V = 4
                    ElseIf FunNum = &H6 Then
                        ByteNum = 8
                        ReadLeng = ByteNum - 6
                        V = 3
                    End If
                Else
                    ' A ByteNum supplied by the caller is kept; for function &HC the data starts
                    ' at offset 2.
                    If FunNum = &HC Then
                        ReadLeng = ByteNum - 4
                        V = 2
                    Else
                        ReadLeng = ByteNum - 5
                        V = 3
                    End If
                End If
                ReDim Data1(7)
                Data1(0) = Addr
                Data1(1) = FunNum
                Data1(2) = (StartAddr + CntLeng) >> 8
                Data1(3) = (StartAddr + CntLeng) And 255
                Data1(4) = iFun >> 8
                Data1(5) = iFun And 255
                ' The CRC starts at 0xFFFF and covers the six header bytes.
                CRCH = 255 : CRCL = 255
                Calc_CRC(Data1(0))
                Calc_CRC(Data1(1))
                Calc_CRC(Data1(2))
                Calc_CRC(Data1(3))
                Calc_CRC(Data1(4))
                Calc_CRC(Data1(5))
                Data1(6) = CRCL : Data1(7) = CRCH
                If USB_Com Then
                    If USB_HID.WriteReport(Data1) = 0 Then
                        GoTo Com_Rxd_Err
                    End If
                Else
                    COM.WriteTimeout = 1000
                    COM.ReadTimeout = 1000
                    COM.DiscardOutBuffer()
                    COM.DiscardInBuffer()
                    COM.Write(Data1, Nothing, 8)
                End If
                ' When no reply size is known, the function returns right after sending.
                If ByteNum = Nothing Then Exit Function
                ReDim Data1(ByteNum - 1)
                ' Tmr_Rxd is a one-shot 1000 ms timeout whose Tick sets Tmr_Rxd_Flag; DoEvents in
                ' the loops lets that Tick run on this thread.
                Tmr_Rxd_Flag = False
                Tmr_Rxd.Interval = 1000
                Tmr_Rxd.Enabled = True
                If USB_Com Then
                    While Not Tmr_Rxd_Flag
                        If USB_HID.ReadReport(Data1) Then Exit While
                        Application.DoEvents()
                    End While
                    Tmr_Rxd.Enabled = False
                    GoTo Com_Read_Com
                End If
                While Not Tmr_Rxd_Flag
                    ' Waits for exactly ByteNum bytes. After a timeout COM.Read still runs with
                    ' its own 1000 ms limit, and any error it raises jumps to Com_Rxd_Err.
                    If COM.BytesToRead = ByteNum Then GoTo Com_Read
                    Application.DoEvents()
                End While
Com_Read:
                Tmr_Rxd.Enabled = False
                COM.Read(Data1, Nothing, ByteNum)
                COM.DiscardInBuffer()
Com_Read_Com:
                ' All bytes except the last two are checked against those two, low byte first.
                CRCH = 255 : CRCL = 255
                For J = 0 To CUShort(ByteNum - 3)
                    Calc_CRC(Data1(J))
                    Application.DoEvents()
                Next
                ' Registers arrive high byte first, so 0x01, 0x2C gives 300. ReDim Preserve keeps
                ' the earlier chunks while InData grows.
                If ReadLeng > 1 Then
                    ReDim Preserve InData(ReadLeng / 2 - 1 + CntLeng)
                    If Data1(ByteNum - 2) = CRCL And Data1(ByteNum - 1) = CRCH Then
                        For J = 0 To ReadLeng - 1 Step 2
                            InData(J / 2 + CntLeng) = Data1(J + V)
                            InData(J / 2 + CntLeng) = (CUShort(InData(J / 2 + CntLeng) << 8)) + Data1(J + V + 1)
                        Next
                        WriteData = True
                    End If
                ElseIf ReadLeng = 1 Then
                    ReDim Preserve InData(0)
                    If Data1(ByteNum - 2) = CRCL And Data1(ByteNum - 1) = CRCH Then
                        InData(0) = Data1(V)
                        WriteData = True
                    End If
                End If
                If WriteData Then Exit Do
                VLeng -= 1
            Loop While VLeng > 0
            ' A chunk that failed all its attempts ends the read; the next chunk has 3 of its own.
            If WriteData And DataLeng > MaxByteLeng And Not FunNum = &H1 And Not FunNum = &H5 And Not FunNum = &H6 Then
                ' The next chunk starts MaxByteLeng registers further on, and ByteNum is cleared
                ' so its size is recomputed.
                CntLeng += MaxByteLeng
                DataLeng -= MaxByteLeng
                ByteNum = Nothing
                VLeng = 3
            Else
                Exit Do
            End If
        Loop Until False
' Reached after success, after exhausted attempts, or from any runtime error; it releases
' Com_Hold.
Com_Rxd_Err:
        If Not WriteData Then
            ComData_Err = True
        Else
            ComData_Err = False
        End If
        Com_Hold = False
        Return WriteData
    End Function
    ''' <summary>
    ''' Folds one byte into the Modbus CRC-16 held in CRCH:CRCL. Each shift that drops a 1 bit XORs
    ''' the value with 0xA001, split as 0xA0 into CRCH and 0x01 into CRCL.
    ''' </summary>
    Public Sub Calc_CRC(ByVal Va As Byte)
        Dim Cnt As Integer
        CRCL = CRCL Xor Va
        For Cnt = 0 To 7
            If (CRCL And 1) = 1 Then
                ShiftR(CRCH, CRCL)
                CRCH = CRCH Xor &HA0
                CRCL = CRCL Xor &H1
            Else
                ShiftR(CRCH, CRCL)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shifts VH:VL right by one bit, carrying VH's low bit into bit 7 of VL, so 0x01, 0x02 becomes
    ''' 0x00, 0x81.
    ''' </summary>
    Public Sub ShiftR(ByRef VH As Byte, ByRef VL As Byte)
        VL = VL \ 2
        If (VH And 1) = 1 Then
            VL = VL Or 128
        End If
        VH = VH \ 2
    End Sub
    ''' <summary>
    ''' Disabling itself makes the timer fire only once per enable.
    ''' </summary>
    Public Sub Tmr_Rxd_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tmr_Rxd.Tick
        Tmr_Rxd_Flag = True
        Tmr_Rxd.Enabled = False
    End Sub
    ''' <summary>
    ''' Reinterprets the value as two's complement: 4294967295 gives -1 and 2147483648 gives
    ''' -2147483648.
    ''' </summary>
    Public Function Cint32(ByVal Data As UInteger) As Integer
        If Data >= 2147483648.0 Then
            Cint32 = Data - 4294967296.0
        Else
            Cint32 = Data
        End If
    End Function
    ''' <summary>
    ''' 65535 gives -1 and 32768 gives -32768; Cuint16 reverses this, turning -1 back into 65535.
    ''' </summary>
    Public Function Cint16(ByVal Data As UShort) As Short
        If Data >= 32768 Then
            Cint16 = Data - 65536
        Else
            Cint16 = Data
        End If
    End Function
    Public Function Cuint16(ByVal Data As Short) As UShort
        If Data < 0 Then
            Cuint16 = 65536 + Data
        Else
            Cuint16 = Data
        End If
    End Function
    ''' <summary>
    ''' Below 32768 the value is in hundredths, so 1234 gives "12.34". With bit 15 set, the other 15
    ''' bits are tenths, so 32768 + 1234 gives "123.4".
    ''' </summary>
    Public Function Calc_Current(ByVal Data As UShort) As String
        If Data < 32768 Then
            Calc_Current = Format(Data / 100, "0.00")
        Else
            Calc_Current = Format((Data And 32767) / 10, "0.0")
        End If
    End Function
    ''' <summary>
    ''' ModConfig must already be sized, as Works does before calling this.
    ''' </summary>
    Public Sub InitModConfig()
        Dim Cnt As Short
        For Cnt = 0 To UBound(ModConfig)
            ModConfig(Cnt) = 65535
        Next
    End Sub
    ''' <summary>
    ''' Only bit D Mod 8 is tested, so D = 10 checks bit 2; Data 5 with D 2 gives True.
    ''' </summary>
    Public Function BitState(ByVal Data As UShort, ByVal D As UShort) As Boolean
        Return IIf(((Data >> (D Mod 8)) And 1) = 1, True, False)
    End Function
    ''' <summary>
    ''' 999 gives "9.99", 1234 gives "12.3" and 12345 gives "123".
    ''' </summary>
    Public Function Calc_Point(ByVal Data As UShort) As String
        If Data <= 999 Then
            Calc_Point = Format(Data / 100, "0.00")
        ElseIf Data <= 9999 Then
            Calc_Point = Format(Data / 100, "0.0")
        ElseIf Data <= 99999 Then
            Calc_Point = CStr(Data \ 100)
        Else
            Calc_Point = "--"
        End If
    End Function
End Module
