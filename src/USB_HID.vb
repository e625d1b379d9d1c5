''' <summary>
''' Finds one USB HID device by enumerating the present HID interfaces through SetupAPI, opening
''' each one and comparing its vendor and product IDs with the module constants. It then exchanges
''' fixed-size reports with the device. All state lives in module fields shared by the routines:
''' FindTheHid fills HIDHandle, ReadHandle, Capabilities and the overlapped event, which ReadReport
''' and WriteReport rely on. Both transfer routines call FindTheHid themselves when no device is
''' flagged, so there is no separate connect step. After a failed transfer the handles are closed
''' and the flag is cleared, so the next call searches again.
''' </summary>
Module USB_HID
    Dim bAlertable As Integer
    Dim Capabilities As USB_HID_API.HIDP_CAPS
    Dim DataString As String
    Dim DetailData As Integer
    Dim DetailDataBuffer() As Byte
    Dim DeviceAttributes As USB_HID_API.HIDD_ATTRIBUTES
    Dim DevicePathName As String
    Dim DeviceInfoSet As Integer
    Dim EventObject As Integer
    Dim HIDHandle As Integer
    Dim HIDOverlapped As USB_HID_API.OVERLAPPED
    Dim LastDevice As Boolean
    Dim MyDeviceDetected As Boolean
    Dim MyDeviceInfoData As USB_HID_API.SP_DEVINFO_DATA
    Dim MyDeviceInterfaceDetailData As USB_HID_API.SP_DEVICE_INTERFACE_DETAIL_DATA
    Dim MyDeviceInterfaceData As USB_HID_API.SP_DEVICE_INTERFACE_DATA
    Dim Needed As Integer
    Dim PreparsedData As Integer
    Dim ReadHandle As Integer
    Dim Result As Integer
    Dim Security As USB_HID_API.SECURITY_ATTRIBUTES
    ''' <summary>
    ''' Set True on the first match and never cleared here. After that, the transfer routines treat
    ''' a missing device as lost rather than absent.
    ''' </summary>
    Dim DriveContion As Boolean

    Const MyVendorID As UShort = &H318
    Const MyProductID As UShort = &H636
    Public Function FindTheHid() As Boolean
        LastDevice = False
        MyDeviceDetected = False
        Security.lpSecurityDescriptor = 0
        Security.bInheritHandle = True
        Security.nLength = Len(Security)

        Dim MyHId_Guid As USB_HID_API.GUID
        Result = USB_HID_API.HidD_GetHidGuid(MyHId_Guid)

        Dim OutStr As String
        OutStr = Hex(MyHId_Guid.Data1) & "-" & Hex(MyHId_Guid.Data2) & "-" & Hex(MyHId_Guid.Data3) & "-"

        Dim insertStr As Byte
        insertStr = MyHId_Guid.Data41
        If insertStr >= &H10 Then
            OutStr = OutStr & Hex(insertStr) & " "
        Else
            OutStr = OutStr & "0" & Hex(insertStr) & " "
        End If

        insertStr = MyHId_Guid.Data42
        If insertStr >= &H10 Then
            OutStr = OutStr & Hex(insertStr) & " "
        Else
            OutStr = OutStr & "0" & Hex(insertStr) & " "
        End If

        insertStr = MyHId_Guid.Data43
        If insertStr >= &H10 Then
            OutStr = OutStr & Hex(insertStr) & " "
        Else
            OutStr = OutStr & "0" & Hex(insertStr) & " "
        End If

        insertStr = MyHId_Guid.Data44
        If insertStr >= &H10 Then
            OutStr = OutStr & Hex(insertStr) & " "
        Else
            OutStr = OutStr & "0" & Hex(insertStr) & " "
        End If

        insertStr = MyHId_Guid.Data45
        If insertStr >= &H10 Then
            OutStr = OutStr & Hex(insertStr) & " "
        Else
            OutStr = OutStr & "0" & Hex(insertStr) & " "
        End If

        insertStr = MyHId_Guid.Data46
        If insertStr >= &H10 Then
            OutStr = OutStr & Hex(insertStr) & " "
        Else
            OutStr = OutStr & "0" & Hex(insertStr) & " "
        End If

        insertStr = MyHId_Guid.Data47
        If insertStr >= &H10 Then
            OutStr = OutStr & Hex(insertStr) & " "
        Else
            OutStr = OutStr & "0" & Hex(insertStr) & " "
        End If

        insertStr = MyHId_Guid.Data48
        If insertStr >= &H10 Then
            OutStr = OutStr & Hex(insertStr) & " "
        Else
            OutStr = OutStr & "0" & Hex(insertStr) & " "
        End If

        Dim MemberConstString As String = vbNullString
        ' DIGCF_PRESENT together with DIGCF_DEVICEINTERFACE limits the list to attached devices
        ' that expose the HID interface class returned by HidD_GetHidGuid.
        DeviceInfoSet = USB_HID_API.SetupDiGetClassDevs(MyHId_Guid, MemberConstString, 0, USB_HID_API.DIGCF_PRESENT Or USB_HID_API.DIGCF_DEVICEINTERFACE)

        DataString = GetDataString(DeviceInfoSet, 32)

        Dim MemberIndex As Long
        MemberIndex = 0

        Do

            MyDeviceInterfaceData.cbSize = Len(MyDeviceInterfaceData)
            ' MemberIndex walks the list from zero. A zero Result means the index is past the end,
            ' which sets LastDevice and ends the loop after this pass.
            Result = USB_HID_API.SetupDiEnumDeviceInterfaces(DeviceInfoSet, 0, MyHId_Guid, MemberIndex, MyDeviceInterfaceData)
            If Result = 0 Then LastDevice = True
            If Result <> 0 Then
                MyDeviceInfoData.cbSize = Len(MyDeviceInfoData)
                ' This first call passes no buffer; its only purpose is to learn the required size
                ' in Needed.
                Result = USB_HID_API.SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, MyDeviceInterfaceData, 0, 0, Needed, 0)

                DetailData = Needed
                MyDeviceInterfaceDetailData.cbSize = Len(MyDeviceInterfaceDetailData)

                ReDim DetailDataBuffer(Needed)
                ' The detail structure begins with its cbSize field, so the size is written
                ' little-endian into the first four bytes; for example, a cbSize of 6 becomes 06
                ' 00 00 00.
                DetailDataBuffer(0) = MyDeviceInterfaceDetailData.cbSize Mod &H100
                DetailDataBuffer(1) = (MyDeviceInterfaceDetailData.cbSize >> 8) Mod &H100
                DetailDataBuffer(2) = (MyDeviceInterfaceDetailData.cbSize >> 16) Mod &H100
                DetailDataBuffer(3) = (MyDeviceInterfaceDetailData.cbSize >> 24) Mod &H100
                Result = USB_HID_API.SetupDiGetDeviceInterfaceDetail_1(DeviceInfoSet, MyDeviceInterfaceData, DetailDataBuffer, DetailData, Needed, 0)

                Dim i As Integer

                DevicePathName = ""
                For i = 0 To DetailDataBuffer.Length - 1
                    DevicePathName = DevicePathName & ChrW(DetailDataBuffer(i))
                Next i

                ' Each byte became one character, so dropping the first four characters removes
                ' the cbSize header and leaves the device path.
                DevicePathName = Right(DevicePathName, Len(DevicePathName) - 4)
                ' This handle is opened without the overlapped flag and serves the attribute and
                ' capability queries and the synchronous writes.
                HIDHandle = USB_HID_API.CreateFile(DevicePathName, USB_HID_API.GENERIC_READ Or USB_HID_API.GENERIC_WRITE, USB_HID_API.FILE_SHARE_READ Or USB_HID_API.FILE_SHARE_WRITE, Security, USB_HID_API.OPEN_EXISTING, 0, 0)
                DeviceAttributes.Size = Len(DeviceAttributes)
                Result = USB_HID_API.HidD_GetAttributes(HIDHandle, DeviceAttributes)
                ' A device whose attributes cannot be read does not match. Handles of non-matching
                ' devices are closed before the next index is tried.
                If Result <> 0 And (DeviceAttributes.VendorID = MyVendorID) And (DeviceAttributes.ProductID = MyProductID) Then
                    MyDeviceDetected = True
                    DriveContion = True
                Else
                    MyDeviceDetected = False
                    Result = USB_HID_API.CloseHandle(HIDHandle)
                End If


            End If

            MemberIndex = MemberIndex + 1
        Loop Until LastDevice = True Or MyDeviceDetected = True

        Result = USB_HID_API.SetupDiDestroyDeviceInfoList(DeviceInfoSet)

        If MyDeviceDetected = True Then
            FindTheHid = True
            ' Capabilities must be filled before any transfer because both report buffers are
            ' sized from its byte lengths. The second handle carries FILE_FLAG_OVERLAPPED so that
            ' ReadReport can wait with a timeout.
            GetDeviceCapabilities()
            ReadHandle = USB_HID_API.CreateFile(DevicePathName, USB_HID_API.GENERIC_READ Or USB_HID_API.GENERIC_WRITE, USB_HID_API.FILE_SHARE_READ Or USB_HID_API.FILE_SHARE_WRITE, Security, USB_HID_API.OPEN_EXISTING, USB_HID_API.FILE_FLAG_OVERLAPPED, 0)
            PrepareForOverlappedTransfer()
        End If
    End Function

    ''' <summary>
    ''' Reads Bytes bytes one at a time starting at Address and formats each as two-digit hex
    ''' followed by a space. A byte below &amp;H10 has a clear high nibble and gets a leading 0, so
    ''' &amp;HA yields "0A ".
    ''' </summary>
    Private Function GetDataString(ByVal Address As Integer, ByVal Bytes As Integer) As String
        Dim Buffer As Byte
        Dim Count As Short
        Dim TempString As String = ""
        For Count = 0 To Bytes - 1

            USB_HID_API.RtlMoveMemory(Buffer, Address + Count, 1)
            If (Buffer And &HF0) = 0 Then
                TempString = TempString & "0"
            End If
            TempString = TempString & Hex(Buffer) & " "
        Next Count

        GetDataString = TempString

    End Function
    Private Function GetErrorString(ByVal LastError As Integer) As String

        Dim flags, result As Integer
        Dim Buffer As String
        Buffer = New String(vbNullChar, 129)
        flags = USB_HID_API.FORMAT_MESSAGE_FROM_SYSTEM
        result = USB_HID_API.FormatMessage(flags, 0&, LastError, 0, Buffer, 128, 0)

        ' Result is the message length in characters; the last two, the line break ending system
        ' messages, are dropped. For example, 25 gives 23 characters, and a failed call returning
        ' 0 gives an empty string.
        If result > 2 Then
            GetErrorString = Left(Buffer, result - 2)
        Else : GetErrorString = ""
        End If

    End Function

    ''' <summary>
    ''' Reads the preparsed descriptor data through HIDHandle, and HidP_GetCaps copies the report
    ''' lengths into Capabilities. The preparsed data is freed at the end, so nothing may use
    ''' PreparsedData afterwards.
    ''' </summary>
    Private Sub GetDeviceCapabilities()

        Dim Buffer(29) As Byte

        Result = USB_HID_API.HidD_GetPreparsedData(HIDHandle, PreparsedData)
        Result = USB_HID_API.RtlMoveMemory(Buffer(0), PreparsedData, 30)
        Dim Buf As Object
        Buf = Buffer
        Buf = System.Text.Encoding.Unicode.GetString(Buf)
        Result = USB_HID_API.HidP_GetCaps(PreparsedData, Capabilities)
        Dim ValueCaps(1023) As Byte
        Result = USB_HID_API.HidP_GetValueCaps(0, ValueCaps(0), Capabilities.NumberInputValueCaps, PreparsedData)
        Result = USB_HID_API.HidD_FreePreparsedData(PreparsedData)
    End Sub
    Private Sub PrepareForOverlappedTransfer()
        'The PrepareForOverlappedTransfer routine creates an event object, if necessary, 
        '    and sets up the HIDOverlapped structure.

        If EventObject = 0 Then
            ' Both flags are -1, that is nonzero, which makes this a manual-reset event that
            ' starts signalled and stays signalled until ResetEvent. It is created once and reused
            ' by later searches.
            EventObject = USB_HID_API.CreateEvent(Security, -1, -1, "")
        End If

        HIDOverlapped.Offset = 0
        HIDOverlapped.OffsetHigh = 0
        HIDOverlapped.hEvent = EventObject
    End Sub
    Public Function ReadReport(ByRef DataBuf As Byte()) As Boolean
        Dim NumberOfBytesRead As Long
        Dim InputReportBuf() As Byte

        ReadReport = False
        ' FindTheHid sets MyDeviceDetected itself. If no device has ever been found and the search
        ' fails, the user is warned and False is returned. If one was found before, a failed
        ' search does not stop the read, which goes ahead with the existing handles and
        ' Capabilities.
        If MyDeviceDetected = False And DriveContion = False Then
            FindTheHid()
        ElseIf MyDeviceDetected = False And DriveContion = True Then
            MyDeviceDetected = FindTheHid()
        End If
        If MyDeviceDetected = False And DriveContion = False Then
            MsgBox(Info(Initial_Value.info_Text.通讯失败), MsgBoxStyle.Exclamation, Info(Initial_Value.info_Text.错误))
            Exit Function
        End If
        If MyDeviceDetected = False And DriveContion = True Then
            MyDeviceDetected = FindTheHid()
        End If

        ReDim InputReportBuf(Capabilities.InputReportByteLength - 1)
        ' ReadFile on the overlapped handle returns at once; completion is signalled through
        ' EventObject, which is awaited for at most 100 ms.
        Result = USB_HID_API.ReadFile(ReadHandle, InputReportBuf(0), Capabilities.InputReportByteLength, NumberOfBytesRead, HIDOverlapped)
        bAlertable = True
        Result = USB_HID_API.WaitForSingleObject(EventObject, 100)
        Select Case Result
            Case USB_HID_API.WAIT_OBJECT_0
                ' Byte 0 holds the report ID, so both the check and the copy start at byte 1.
                ' DataBuf must be no longer than InputReportByteLength minus 1, or BlockCopy
                ' throws. A report whose byte 1 differs from YzCode returns False.
                If InputReportBuf(1) = YzCode Then
                    System.Buffer.BlockCopy(InputReportBuf, 1, DataBuf, 0, DataBuf.Length())
                    ReadReport = True
                End If
            Case USB_HID_API.WAIT_TIMEOUT
                ' Abandons the pending read so that the next call starts a fresh one.
                Result = USB_HID_API.CancelIo(ReadHandle)
            Case Else
                ' Any other wait result marks the device lost and closes its handles, so the next
                ' call searches for it again.
                If MyDeviceDetected Then CloseUsb()
                MyDeviceDetected = False
        End Select

        ' The event is manual-reset, so without this the next wait would see the old signal and
        ' return at once.
        USB_HID_API.ResetEvent(EventObject)

    End Function

    ''' <summary>
    ''' Closes both device handles; EventObject is kept and reused by PrepareForOverlappedTransfer.
    ''' </summary>
    Public Sub CloseUsb()
        Result = USB_HID_API.CloseHandle(HIDHandle)
        Result = USB_HID_API.CloseHandle(ReadHandle)
    End Sub

    ''' <summary>
    ''' Returns &amp;HFF when WriteFile reports success and 0 otherwise, including when no device is
    ''' found. Unlike ReadReport, it shows no message.
    ''' </summary>
    Public Function WriteReport(ByVal OutData As Byte()) As Byte
        Dim BytesWritten As Integer
        Dim OutputReportBuf() As Byte

        WriteReport = 0
        If MyDeviceDetected = False And DriveContion = False Then
            MyDeviceDetected = FindTheHid()
        ElseIf MyDeviceDetected = False And DriveContion = True Then
            MyDeviceDetected = FindTheHid()
        End If
        If MyDeviceDetected = False And DriveContion = False Then
            Exit Function
        End If
        If MyDeviceDetected = False And DriveContion = True Then
            MyDeviceDetected = FindTheHid()
        End If
        If MyDeviceDetected = True Then
            ' Byte 0 is report ID 0, OutData follows from byte 1, and the rest stays zero. With an
            ' OutputReportByteLength of 65 and 10 data bytes, bytes 1 to 10 are filled and bytes
            ' 11 to 64 stay 0; OutData longer than the length minus 1 makes BlockCopy throw.
            ReDim OutputReportBuf(Capabilities.OutputReportByteLength - 1)
            OutputReportBuf(0) = 0

            System.Buffer.BlockCopy(OutData, 0, OutputReportBuf, 1, OutData.Length())
            BytesWritten = 0
            Result = USB_HID_API.WriteFile(HIDHandle, OutputReportBuf(0), Capabilities.OutputReportByteLength, BytesWritten, 0)
            If Result = 1 Then Return &HFF
            ' A failed write is treated as a lost device: the handles are closed and the next call
            ' searches again.
            CloseUsb()
            MyDeviceDetected = False
        End If
    End Function


End Module
