''' <summary>
''' The firmware dialog's bootloader settings: the port, the device's memory map and block sizes,
''' and the work files that the HEX import writes.
''' </summary>
Public Structure PICBOOT
    Dim PortHandle As Integer
    Dim CommPort As String
    Dim CommTimeOut As Integer
    Dim BitRate As Integer
    Dim MaxRetry As Integer
    Dim DebugLevel As Integer
    Dim DeviceName As String
    Dim DeviceCode As Integer
    Dim DeviceMode As Integer
    Dim DeviceType As Integer
    Dim AESEnable As Boolean
    Dim ProgMemAddrL As Long
    Dim ProgMemAddrH As Long
    Dim EEDataAddrL As Long
    Dim EEDataAddrH As Long
    Dim ConfigAddrL As Long
    Dim ConfigAddrH As Long
    Dim BootLoadAddrL As Long
    Dim BootLoadAddrH As Long
    Dim UserResetVector As Long
    Dim BootDelayAddr As Long
    Dim ResetVector As String
    Dim DeviceWrtBlock As Integer
    Dim DeviceRdBlock As Integer
    Dim DeviceErsBlock As Integer
    Dim MaxPacketSize As Integer
    Dim DevBytesPerAddr As Integer
    Dim ProgMemFile As String
    Dim EEDataFile As String
    Dim ConfigFile As String
    Dim ErrorLogFile As String
End Structure
