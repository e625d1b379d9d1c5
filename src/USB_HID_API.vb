''' <summary>
''' Windows API declarations (kernel32, hid.dll, setupapi.dll) that USB_HID calls.
''' </summary>
Module USB_HID_API
    ''' <summary>
    ''' These are SetupDiGetClassDevs flags: list present devices only, and treat the class GUID as
    ''' a device interface class, such as the one from HidD_GetHidGuid.
    ''' </summary>
    Public Const DIGCF_PRESENT As Integer = &H2
    Public Const DIGCF_DEVICEINTERFACE As Integer = &H10
    ''' <summary>
    ''' These are CreateFile access rights; as an Integer the read bit is the sign bit, so this
    ''' constant is negative.
    ''' </summary>
    Public Const GENERIC_READ As Integer = &H80000000
    Public Const GENERIC_WRITE As Integer = &H40000000
    ''' <summary>
    ''' These share modes let other handles read and write the same device while this one is open.
    ''' </summary>
    Public Const FILE_SHARE_READ As Integer = &H1
    Public Const FILE_SHARE_WRITE As Integer = &H2
    ''' <summary>
    ''' This CreateFile disposition opens a device that already exists and never creates one.
    ''' </summary>
    Public Const OPEN_EXISTING As Integer = 3
    ''' <summary>
    ''' Opens the handle for overlapped I/O, so ReadFile can return at once and completion is
    ''' signalled through the OVERLAPPED event.
    ''' </summary>
    Public Const FILE_FLAG_OVERLAPPED As Integer = &H40000000
    ''' <summary>
    ''' This FormatMessage flag looks the error code up in the system message table.
    ''' </summary>
    Public Const FORMAT_MESSAGE_FROM_SYSTEM As Integer = &H1000
    ''' <summary>
    ''' These are WaitForSingleObject results: the object was signalled, or the wait timed out
    ''' first.
    ''' </summary>
    Public Const WAIT_OBJECT_0 As Integer = 0
    Public Const WAIT_TIMEOUT As Integer = &H102

    ''' <summary>
    ''' Laid out as 4+2+2+8 bytes, 16 in all; the last eight bytes are separate fields rather than
    ''' an array, so the structure stays flat.
    ''' </summary>
    Structure GUID
        Dim Data1 As Integer
        Dim Data2 As Short
        Dim Data3 As Short
        Dim Data41 As Byte
        Dim Data42 As Byte
        Dim Data43 As Byte
        Dim Data44 As Byte
        Dim Data45 As Byte
        Dim Data46 As Byte
        Dim Data47 As Byte
        Dim Data48 As Byte
    End Structure

    ''' <summary>
    ''' Size must be set to the structure's size before HidD_GetAttributes fills the rest.
    ''' </summary>
    Structure HIDD_ATTRIBUTES
        Dim Size As Integer
        Dim VendorID As Short
        Dim ProductID As Short
        Dim VersionNumber As Short
    End Structure

    ''' <summary>
    ''' HidP_GetCaps fills this from preparsed data; the report byte lengths give the buffer size
    ''' for each report type.
    ''' </summary>
    Structure HIDP_CAPS
        Dim Usage As Short
        Dim UsagePage As Short
        Dim InputReportByteLength As Short
        Dim OutputReportByteLength As Short
        Dim FeatureReportByteLength As Short
        ''' <summary>
        ''' VBFixedArray(16) declares bounds 0 to 16, that is 17 elements.
        ''' </summary>
        <VBFixedArray(16)> Dim Reserved() As Short
        Dim NumberLinkCollectionNodes As Short
        Dim NumberInputButtonCaps As Short
        Dim NumberInputValueCaps As Short
        Dim NumberInputDataIndices As Short
        Dim NumberOutputButtonCaps As Short
        Dim NumberOutputValueCaps As Short
        Dim NumberOutputDataIndices As Short
        Dim NumberFeatureButtonCaps As Short
        Dim NumberFeatureValueCaps As Short
        Dim NumberFeatureDataIndices As Short
    End Structure

    ''' <summary>
    ''' hEvent is the event the system signals when an overlapped operation completes.
    ''' </summary>
    Structure OVERLAPPED
        Dim Internal As Integer
        Dim InternalHigh As Integer
        Dim Offset As Integer
        Dim OffsetHigh As Integer
        Dim hEvent As Integer
    End Structure

    ''' <summary>
    ''' nLength must hold the structure's size.
    ''' </summary>
    Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Integer
    End Structure

    ''' <summary>
    ''' cbSize must be set before SetupDiEnumDeviceInterfaces fills the entry at a member index; the
    ''' call returns 0 once the index is past the last interface.
    ''' </summary>
    Structure SP_DEVICE_INTERFACE_DATA
        Dim cbSize As Integer
        Dim InterfaceClassGuid As GUID
        Dim Flags As Integer
        Dim Reserved As Integer
    End Structure

    Structure SP_DEVICE_INTERFACE_DETAIL_DATA
        Dim cbSize As Integer
        ''' <summary>
        ''' DevicePath is the name that CreateFile opens to reach the device.
        ''' </summary>
        Dim DevicePath As String
    End Structure

    Structure SP_DEVINFO_DATA
        Dim cbSize As Integer
        Dim ClassGuid As GUID
        Dim DevInst As Integer
        Dim Reserved As Integer
    End Structure

    ''' <summary>
    ''' Cancels overlapped I/O still pending on the handle, as after a WAIT_TIMEOUT.
    ''' </summary>
    Declare Function CancelIo Lib "kernel32" (ByVal hFile As Integer) As Integer
    Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    ''' <summary>
    ''' Returns an event handle for OVERLAPPED.hEvent; a nonzero bManualReset keeps the event
    ''' signalled until ResetEvent.
    ''' </summary>
    Declare Function CreateEvent Lib "kernel32" Alias "CreateEventA" (ByRef SecurityAttributes As SECURITY_ATTRIBUTES, ByVal bManualReset As Integer, ByVal bInitialState As Integer, ByVal lpName As String) As Integer
    Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer
    Declare Function FormatMessage Lib "kernel32" Alias "FormatMessageA" (ByVal dwFlags As Integer, ByVal lpSource As Integer, ByVal dwMessageId As Integer, ByVal dwLanguageZId As Integer, ByVal lpBuffer As String, ByVal nSize As Integer, ByVal Arguments As Integer) As Integer
    ''' <summary>
    ''' The buffer is passed as its first byte by reference; on an overlapped handle the call can
    ''' return before the data arrives.
    ''' </summary>
    Declare Function ReadFile Lib "kernel32" (ByVal hFile As Integer, ByRef lpBuffer As Byte, ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Long, ByRef lpOverlapped As OVERLAPPED) As Integer
    Declare Function ResetEvent Lib "kernel32" (ByVal hEvent As Integer) As Integer
    ''' <summary>
    ''' Copies Count bytes from the address in Source into the buffer starting at Dest.
    ''' </summary>
    Declare Function RtlMoveMemory Lib "kernel32" (ByRef Dest As Byte, ByVal Source As Integer, ByVal Count As Integer) As Integer
    Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Declare Function WriteFile Lib "kernel32" (ByVal hFile As Integer, ByRef lpBuffer As Byte, ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As Integer) As Integer

    ''' <summary>
    ''' Releases the buffer that HidD_GetPreparsedData returned; each successful get needs one free.
    ''' </summary>
    Declare Function HidD_FreePreparsedData Lib "hid.dll" (ByVal PreparsedData As Integer) As Integer
    Declare Function HidD_GetAttributes Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef Attributes As HIDD_ATTRIBUTES) As Integer
    ''' <summary>
    ''' Yields the HID interface class GUID used with SetupDiGetClassDevs and
    ''' SetupDiEnumDeviceInterfaces.
    ''' </summary>
    Declare Function HidD_GetHidGuid Lib "hid.dll" (ByRef HidGuid As GUID) As Integer
    Declare Function HidD_GetPreparsedData Lib "hid.dll" (ByVal HidDeviceObject As Integer, ByRef PreparsedData As Integer) As Integer
    Declare Function HidP_GetCaps Lib "hid.dll" (ByVal PreparsedData As Integer, ByRef Capabilities As HIDP_CAPS) As Integer
    Declare Function HidP_GetValueCaps Lib "hid.dll" (ByVal ReportType As Short, ByRef ValueCaps As Byte, ByRef ValueCapsLength As Short, ByVal PreparsedData As Integer) As Integer

    ''' <summary>
    ''' Frees the list that SetupDiGetClassDevs returned.
    ''' </summary>
    Declare Function SetupDiDestroyDeviceInfoList Lib "setupapi.dll" (ByVal DeviceInfoSet As Integer) As Integer
    Declare Function SetupDiEnumDeviceInterfaces Lib "setupapi.dll" (ByVal DeviceInfoSet As Integer, ByVal DeviceInfoData As Integer, ByRef InterfaceClassGuid As GUID, ByVal MemberIndex As Integer, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Integer
    Declare Function SetupDiGetClassDevs Lib "setupapi.dll" Alias "SetupDiGetClassDevsA" (ByRef ClassGuid As GUID, ByVal Enumerator As String, ByVal hwndParent As Integer, ByVal Flags As Integer) As Integer
    ''' <summary>
    ''' With a detail pointer of 0 and a size of 0, this overload only reports RequiredSize; the
    ''' Byte() overload then receives the detail into a buffer of that size.
    ''' </summary>
    Declare Function SetupDiGetDeviceInterfaceDetail Lib "setupapi.dll" Alias "SetupDiGetDeviceInterfaceDetailA" (ByVal DeviceInfoSet As Integer, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As Integer, ByVal DeviceInterfaceDetailDataSize As Integer, ByRef RequiredSize As Integer, ByVal DeviceInfoData As Integer) As Integer
    Declare Function SetupDiGetDeviceInterfaceDetail_1 Lib "setupapi.dll" Alias "SetupDiGetDeviceInterfaceDetailA" (ByVal DeviceInfoSet As Integer, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData() As Byte, ByVal DeviceInterfaceDetailDataSize As Integer, ByRef RequiredSize As Integer, ByVal DeviceInfoData As Integer) As Integer
End Module
