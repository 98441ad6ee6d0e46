' Shared global state for the LoRa topology and remote-parameter screens: a node record type,
' progress codes for the local session and for remote read/write, prebuilt command frames, and
' string tables that turn parameter codes into display text. Other code reads and writes these
' Public fields directly, so the node array, counters and status bytes form one shared store, and
' nothing here enforces locking or call order. Module fields are initialized once, on first
' access, so the language-dependent tables keep the texts of whichever language was set at that
' moment.
Imports System.IO.Ports

Module LoraTpParamete
    ''' <summary>
    ''' Node record for the topology; X and Y are Byte, so coordinates are limited to 0–255.
    ''' </summary>
    Public Structure _loraTp_point      '定义网络拓扑结构
        Public shortAdd As String       '自身短地址，2个字节  或 64位长地址，
        Public fatherAdd As String      '父节点短地址，2个字节或64位短地址
        Public pointType As Byte        '器件类型 1:Coordinator 2:Router 3:End Device   4：Network
        Public Rssi As String           '信号强度
        Public X As Byte                'X坐标
        Public Y As Byte                'Y坐标
    End Structure

    Public Const loraTp_sys_start As Byte = &H1
    Public Const loraTp_sys_connecting As Byte = &H2
    Public Const loraTp_sys_connected As Byte = &H3
    Public Const loraTp_sys_isReadig As Byte = &H4
    Public Const loraTp_sys_readFinished As Byte = &H5

    ''' <summary>
    ''' Starts at 0, which matches none of the loraTp_sys_* codes until other code assigns one.
    ''' </summary>
    Public loraTp_sysStatus As Byte = 0
    Public loraTp_ins_read() As Byte = {&HFC, &H3, &H2, &H44, &H54, &H4B, &HE4}             '读取设备参数指令，读取从第2位开始的全部14位参数
    Public loraTp_ins_readTop() As Byte = {&HFC, &H3, &H5, &H44, &H54, &H4B, &HE7}   '读取设备状态
    Public loraTp_ins_remoteRead() As Byte = {&HFC, &H5, &H6, &H44, &H54, &H4B, &HFF, &HFF, &HFF}   '远程读取
    Public loraTp_ins_remoteWrite_LEN As Byte = 0 '远程设置短地址，兼容ver4.1.3本地版本
    ''' <summary>
    ''' Not allocated here, so it stays Nothing until other code builds the frame.
    ''' </summary>
    Public loraTp_ins_remoteWrite() As Byte '远程设置
    Public loraTp_ins_remoteRestart() As Byte = {&HFC, &H5, &H7, &H44, &H54, &H4B, &HFF, &HFF, &HFF}   '远程重启
    Public Const loraTp_Coordinator As Byte = &H1
    Public Const loraTp_Router As Byte = &H2
    Public Const loraTp_EndDevice As Byte = &H3

    ''' <summary>
    ''' Unsized here, so the array is Nothing until other code ReDims it.
    ''' </summary>
    Public loraTp_allPoint() As _loraTp_point         '定义网络拓扑结构变量,[0]为中心节点
    Public loraTp_tempPoint As _loraTp_point
    Public loraTp_PointCoordinator As _loraTp_point     '协调器

    Public changeMapShowLocation As Point   '协调器在地图上的位置
    Public LoraTpLocation As Point     '地图显示位置
    Public loraTp_FirmwareVersion As String     '协调器固件版本
    Public loraTp_remoteReadConfig As loraSettingParameter._LR_moduconfig '保存远程读取的参数
    Public loraTp_remoteWriteConfig As loraSettingParameter._LR_moduconfig '保存远程要写入的参数

    Public Const loraTp_remoteStatus_init As Byte = &H1
    Public Const loraTp_remoteStatus_getShortAdd As Byte = &H2          '获取远程短地址
    Public Const loraTp_remoteStatus_reading As Byte = &H3              '正在读取远程参数
    Public Const loraTp_remoteStatus_readed As Byte = &H4               '读取参数完毕
    Public Const loraTp_remoteStatus_writting As Byte = &H5           '正在写入数据
    Public Const loraTp_remoteStatus_writted As Byte = &H6            '写入数据完毕
    Public Const loraTp_remoteStatus_test As Byte = &H2

    Public nSign As String = "-"
    Public loraTp_readTimes As Byte = 0
    Public loraTp_readTimeInteval As Integer = 0
    Public loraTp_DisplayType As String = "ShortAddress"        '显示类型，在Function/Function_point.vb 定义，
    Public loraTp_firstDisplay As Byte = 0                      '第一次显示，画出坐标
    Public loraTp_totalLoraPara As Byte = 0                     '拓扑结构 参数个数
    Public loraTp_allPointIndex As Integer = 0                      '拓扑结构个数
    Public meshLog As String = Application.StartupPath & "\Pic\meshlogo.jpg" '网状图形路径
    ''' <summary>
    ''' Index 0 is a placeholder so device-type codes index the array directly:
    ''' loraTp_pointType(loraTp_Router) gives "Router".
    ''' </summary>
    Public loraTp_pointType() As String = New String() {"没有定义", "Coordinator", "Router", "End Device"} '器件类型
    Public loraTp_TransferType() As String = New String() {"没有定义", T155(language), T208(language), T209(language), T210(language), T245(language)} '传输模式
    ''' <summary>
    ''' Unlike most tables here, index 0 holds a translated text rather than the placeholder; index
    ''' 4, for example, gives "9600".
    ''' </summary>
    Public loraTp_BraudRate() As String = New String() {T310(language), "1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"} '串口波特率
    Public loraTp_DataBits() As String = New String() {"没有定义", T156(language)} '数据位
    Public loraTp_DataStopBits() As String = New String() {"没有定义", T157(language)} '停止位
    Public loraTp_DataXiaoYanBit() As String = New String() {"没有定义", "None", "Odd", "Even"} '校验位
    Public loraTp_selectParity() As String = New String() {"没有定义", Parity.None, Parity.Odd, Parity.Even, 0, 1, 2} '停止位 列表选择
    Public loraTp_ParameterName() As String = New String() {"没有定义", "节点类型", "PAN ID", "频道", "传输模式", "自定义地址", "自定义目标地址", "串口波特率", "数据位", "停止位", "校验位"}
    ''' <summary>
    ''' Entry n is the text of 29 + n, so index 1 gives "30" and the last index, 41, gives "70".
    ''' </summary>
    Public loraTp_Channel() As String = New String() {"没有定义", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70"}  '信道
    Public loraTp_AntennaSelect() As String = New String() {"没有定义", T153(language), T154(language)}  '天线选择
    Public loraTp_EncriptionSelect() As String = New String() {"没有定义", T203(language), T202(language)}  '是否加密
    Public loraTp_LoraParameter() As String = New String() {"没有定义", "Lora01", "Lora02", "Lora03", "Lora04", "Lora05", "Lora06", "Lora07", "Lora08", "Lora09", "Lora10"}  '无线速率

    Public Const loraTpVersion As String = "BV=20200628"
End Module
