''' <summary>
''' Declares the program-wide state the other modules share. This covers the Cmd flags in ComCmd
''' that request work from HGM501_Main, the serial port, the running CRC bytes and the InData reply
''' buffer. It also holds the configuration and live-data arrays and the saved settings, and
''' clicking fr returns focus to FrmMain.TreeView1.
''' </summary>
Module Define
    Structure Cmd
        Dim RConfig As Boolean
        Dim WConfig As Boolean
        Dim RemoteControl As Byte
        Dim RData As Byte
        Dim RModeConfig As Boolean
        Dim RLCDDisPlay As Boolean
        Dim ClrEventLog As Boolean
        Dim ReadEventLog As Boolean
        Dim ReadJZData As Boolean
        ''' <summary>
        ''' Bits 16 and up hold the slave address and the low 16 bits hold the first register, as
        ''' HGM501_Main decodes them; zero means there is nothing to write.
        ''' </summary>
        Dim WriteJZData As UInteger
    End Structure
    Public Enum Language
        简体中文
        英文
        其它
    End Enum
    Public RunTimeH, RunTimeM As UShort
    Public WithEvents fr As New Form
    Public ModAddr As Byte
    Public ModName As String = "HGM501"
    Public LanguageSoft As Byte
    Public ComPort As String
    Public OperatePW(1, 1) As String
    Public OperatePower As Byte
    Public InitConfig() As UShort
    Public IndataConfig() As UShort
    Public ModConfig() As UShort
    Public RealTimeData() As UShort
    Public BitData() As UShort
    Public Tmr_Rxd_Flag, Com_Hold, Com_Err, ComData_Err As Boolean
    Public COM As New System.IO.Ports.SerialPort
    Public CRCL As Byte
    Public CRCH As Byte
    Public USB_Com As Boolean
    Public YzCode As Byte
    Public InData() As UShort
    Public ComCmd As Cmd
    Public ReadWriteFlag As Boolean
    Public WorkNum As Byte
    Public CancelFlag As Byte = 1
    Public JZCSData() As UShort
    Public JZSJData() As UShort
    Public JZDataBuf() As UShort
    Public JZCSFlag As Boolean = False
    Public Sub Fr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr.Click
        FrmMain.TreeView1.Focus()
    End Sub
End Module
