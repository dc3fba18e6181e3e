Imports System
Imports System.Runtime.InteropServices
''' <summary>
''' Holds application-wide state and the native entry points for two contactless card reader
''' libraries. The public fields and the two Hashtables live in this module, so every part of the
''' program shares one copy, and nothing here synchronises access to them. MR600U.dll is reached
''' through DllImport and dcrf32.dll through Declare. Both sets follow the usual card session: open
''' the reader, then request, anticollide and select a card, authenticate a sector, read or write
''' its blocks, then halt and close.
''' </summary>
Module Parameter
    Public Language As String
    Public Status As String
    Public DataS() As String

#Region "KS"
    ''' <summary>
    ''' The KS fields start at their type defaults, Nothing for strings and False for flags, until
    ''' other code assigns them.
    ''' </summary>
    Public cmd As String
    Public Key_Switch As Boolean
    Public Conn_Key As String
    Public RegUser As String
    Public Time_Sync_Enable As Boolean
    Public Time_Sync_Time As String
    Public Login_Switch As Boolean
    Public Log_Search_Switch As Boolean

    ''' <summary>
    ''' Each ByRef Byte parameter in these imports passes the address of one byte, so callers hand
    ''' in the first element of a byte array and the DLL reads or writes the bytes after it. The
    ''' array must be long enough for that data, for example 16 bytes for one block in MF_Read or
    ''' MF_Write.
    ''' </summary>
    <DllImport("MR600U.dll", EntryPoint:="SC_OpenReader")> _
    Public Function SC_OpenReader(ByVal lpPort As String, ByVal lpParams As String) As Integer
    End Function
    ' 关闭阅读器
    <DllImport("MR600U.dll", EntryPoint:="SC_CloseReader")> _
    Public Function SC_CloseReader(ByVal hPort As Integer) As Integer
    End Function
    ' 获取序列号
    <DllImport("MR600U.dll", EntryPoint:="SC_GetSerialNo")> _
    Public Function SC_GetSerialNo(ByVal hPort As Integer, ByRef pStrNo As Byte) As Integer
    End Function

    ''' <summary>
    ''' MF_AuthKey needs the serial that MF_Anticoll wrote into pSnr. It must succeed for the sector
    ''' holding a block before MF_Read, MF_Write, MF_Increment or MF_Decrement touch that block.
    ''' </summary>
    <DllImport("MR600U.dll", EntryPoint:="MF_Config")> _
    Public Function MF_Config(ByVal hPort As Integer) As Integer
    End Function
    '复位
    <DllImport("MR600U.dll", EntryPoint:="MF_Request")> _
    Public Function MF_Request(ByVal hPort As Integer, ByVal bytMode As Byte, ByRef pTagType As Byte) As Integer
    End Function
    '防冲突
    <DllImport("MR600U.dll", EntryPoint:="MF_Anticoll")> _
    Public Function MF_Anticoll(ByVal hPort As Integer, ByVal bytCnt As Byte, ByRef pSnr As Byte) As Integer
    End Function
    '选定卡片
    <DllImport("MR600U.dll", EntryPoint:="MF_Select")> _
    Public Function MF_Select(ByVal hPort As Integer, ByRef pSnr As Byte, ByRef pSak As Byte) As Integer
    End Function
    '验证密钥
    <DllImport("MR600U.dll", EntryPoint:="MF_AuthKey")> _
    Public Function MF_AuthKey(ByVal hPort As Integer, ByVal bytMode As Byte, ByRef pSnr As Byte, ByRef pKey As Byte, ByVal argBlock As Byte) As Integer
    End Function
    '读卡
    <DllImport("MR600U.dll", EntryPoint:="MF_Read")> _
    Public Function MF_Read(ByVal hPort As Integer, ByVal bytBlock As Byte, ByRef pData As Byte) As Integer
    End Function
    '写卡
    <DllImport("MR600U.dll", EntryPoint:="MF_Write")> _
    Public Function MF_Write(ByVal hPort As Integer, ByVal bytBolck As Byte, ByRef pData As Byte) As Integer
    End Function
    '中止卡片操作
    <DllImport("MR600U.dll", EntryPoint:="MF_Halt")> _
    Public Function MF_Halt(ByVal hPort As Integer) As Integer
    End Function
    '加值
    <DllImport("MR600U.dll", EntryPoint:="MF_Increment")> _
    Public Function MF_Increment(ByVal hPort As Integer, ByVal bytblock As Byte, ByVal IValue As Integer) As Integer
    End Function
    '减值
    <DllImport("MR600U.dll", EntryPoint:="MF_Decrement")> _
    Public Function MF_Decrement(ByVal hPort As Integer, ByVal bytBlock As Byte, ByVal IValue As Integer) As Integer
    End Function


    ''' <summary>
    ''' The dcrf32 functions identify the device by an Integer icdev, which is the same type dc_init
    ''' returns.
    ''' </summary>
    Public Declare Function dc_init Lib "dcrf32.dll" (ByVal port As Short, ByVal baud As Integer) As Integer  '初始化通讯接口、并打开端口
    Public Declare Function dc_exit Lib "dcrf32.dll" (ByVal icdev As Integer) As Short                        '关闭通讯设备
    Public Declare Function dc_request Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal mode As Short, ByRef tagtype As Integer) As Short   '复位
    Public Declare Function dc_anticoll Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal bcnt As Short, ByRef snr As Integer) As Short     '防冲突
    ''' <summary>
    ''' Unlike MF_Select, dc_select takes the card serial by value as one 32-bit Integer, the form
    ''' dc_anticoll and dc_card fill through their ByRef snr.
    ''' </summary>
    Public Declare Function dc_select Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal snr As Integer, ByRef size As Byte) As Short        '选定卡片
    Public Declare Function dc_card Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal mode As Short, ByRef snr As Integer) As Short          '寻卡
    ''' <summary>
    ''' dc_load_key takes the six-byte key as a byte buffer through its first element, while
    ''' dc_load_key_hex takes it as a hex string. dc_authentication is then called with the matching
    ''' mode and sector.
    ''' </summary>
    Public Declare Function dc_load_key Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal mode As Short, ByVal secnr As Short, ByRef nkey As Byte) As Short '密码装载
    Public Declare Function dc_load_key_hex Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal mode As Short, ByVal secnr As Short, ByVal nkey As String) As Short '密码装载
    Public Declare Function dc_authentication Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal mode As Short, ByVal scenr As Short) As Short   '密码效验
    Public Declare Function dc_read Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal adr As Short, ByVal sdata As String) As Short             '读指定块的数据(按int格式读)
    Public Declare Function dc_read_hex Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal adr As Short, ByVal sdata As String) As Short         '读指定块的数据(按十六进制字符串格式读)
    Public Declare Function dc_write Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal adr As Short, ByVal sdata As String) As Short           '写指定块的数据(按整数格式写)
    Public Declare Function dc_write_hex Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal adr As Short, ByVal sdata As String) As Short       '写指定块的数据(按十六进制字符串格式写)
    Public Declare Function dc_changeb3 Lib "dcrf32.dll" (ByVal adr As Integer, ByVal secer As Short, ByRef KeyA As Byte, ByVal B0 As Short, ByVal B1 As Short, ByVal B2 As Short, ByVal B3 As Short, ByVal Bk As Short, ByRef KeyB As Byte) As Short '修改控制字
    Public Declare Function dc_read_allhex Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal sdata As String) As Short                           '整卡读(十六进制)
    Public Declare Function dc_write_allhex Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal sdata As String) As Short                          '整卡写(十六进制)
    Public Declare Function add_s Lib "dcrf32.dll" (ByVal i As Short) As Short                                                                  '自加1函数
    Public Declare Function dc_set_autoflag Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal flag As Short) As Short                              '开关设置
    Public Declare Function dc_HL_read Lib "dcrf32.dll" (ByVal icdev As Integer, ByVal mode As Short, ByVal adr As Short, ByRef snr As Integer, ByVal sdata As String, ByVal nsnr As Integer) As Short '快速读(十六进制)

#End Region
    ''' <summary>
    ''' Both tables map Object keys to Object values, so lookups need a cast, and reading a key that
    ''' was never added returns Nothing instead of throwing.
    ''' </summary>
    Public ini As New Hashtable
    Public table As New Hashtable


End Module
