''' <summary>
''' Holds the shared state for reading and writing the settings of an FSK or LoRa radio module, with
''' no methods of its own. _FSK_moduconfig keeps each setting twice: once as a plain field and once
''' as a pre-prefixed twin. The string tables turn the stored byte codes into display text. The
''' FSKsys_ bytes name the steps from linking through reading, writing and restarting. Each
''' FSK_Error_ flag lines up by position with a name in FSKErrorList. Every table is filled once,
''' when the module is first used, so any text from languageSelect keeps the language that was
''' selected at that moment.
''' </summary>
Module FSKSetParameter

    ''' <summary>
    ''' Fields above the first-page marker have pre-prefixed twins below it with the same types,
    ''' apart from isconfiged and macAdd; security, shortAdd and the LoRa setting come only in the
    ''' lower group.
    ''' </summary>
    Public Structure _FSK_moduconfig
        Dim isconfiged As Byte
        Dim pointType As Byte
        Dim PanId As UInt16
        Dim channel As Byte
        Dim transModel As Byte
        Dim userAdd As UInt16
        Dim x7x8 As UInt16
        Dim uartBraudRate As Byte
        Dim uartDataLen As Byte
        Dim uartStopBit As Byte
        Dim uartParity As Byte
        Dim x13x14 As UInt16
        Dim antSelect As Byte
        ''' <summary>
        ''' The byte array fields here, including securityCode and preSecurityCode, start as Nothing
        ''' in a new structure until something assigns them.
        ''' </summary>
        Dim macAdd() As Byte
        '上面是第一页
        Dim prePointType As Byte
        Dim prePanId As UInt16
        Dim preChannel As Byte
        Dim preTransModel As Byte
        Dim preUserAdd As UInt16
        Dim prex7x8 As UInt16
        Dim preUartBraudRate As Byte
        Dim preUartDataLen As Byte
        Dim preUartStopBit As Byte
        Dim preUartParity As Byte
        Dim prex13x14 As UInt16
        Dim preAntSelect As Byte
        Dim prex32 As Byte
        Dim isUseSecurity As Byte
        Dim securityCode() As Byte
        Dim preIsUseSecurity As Byte
        Dim preSecurityCode() As Byte
        Dim shortAdd As UInt16
        Dim loraTotalSetting As Byte
        Dim preLoraTotalSetting As Byte
    End Structure
    Public FSKString_FirmwareVersion As String
    Public FSKIns_WriteModule() As Byte
    Public FSK_parameterPackage() As Byte
    Public FSK_parameterError() As Byte
    Public FSKconfig As _FSK_moduconfig

    ''' <summary>
    ''' Most tables put a "not defined" placeholder at index 0, so a stored code can be used as the
    ''' index directly; for example, pointType 2 gives "Router".
    ''' </summary>
    Public FSKString_pointType() As String = {"没有定义", "Coordinator", "Router", "End Device"}
    Public FSKString_TransferType() As String = {"没有定义", languageSelect.T155(languageSelect.language), languageSelect.T208(languageSelect.language), languageSelect.T209(languageSelect.language), languageSelect.T210(languageSelect.language), languageSelect.T245(languageSelect.language)}
    ''' <summary>
    ''' Index 0 here is localized text rather than the placeholder, so code 5 gives "19200".
    ''' </summary>
    Public FSKString_BraudRate() As String = {languageSelect.T310(languageSelect.language), "1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"}
    Public FSKString_DataBits() As String = {"没有定义", languageSelect.T156(languageSelect.language)}
    Public FSKString_DataStopBits() As String = {"没有定义", languageSelect.T157(languageSelect.language)}
    Public FSKString_DataXiaoYanBit() As String = {"没有定义", "None", "Odd", "Even"}
    ''' <summary>
    ''' The values 0 to 2 appear twice, so indexes 1 and 4 both give "0".
    ''' </summary>
    Public FSKString_selectParity() As String = {"没有定义", "0", "1", "2", "0", "1", "2"}
    Public FSKString_ParameterName() As String = {"没有定义", "节点类型", "PAN ID", "频道", "传输模式", "自定义地址", "自定义目标地址", "串口波特率", "数据位", "停止位", "校验位"}
    ''' <summary>
    ''' Index n gives C followed by n as two digits, from C01 up to C40.
    ''' </summary>
    Public FSKString_Channel() As String = {"没有定义", "C01", "C02", "C03", "C04", "C05", "C06", "C07", "C08", "C09", "C10", "C11", "C12", "C13", "C14", "C15", "C16", "C17", "C18", "C19", "C20", "C21", "C22", "C23", "C24", "C25", "C26", "C27", "C28", "C29", "C30", "C31", "C32", "C33", "C34", "C35", "C36", "C37", "C38", "C39", "C40"}
    Public FSKString_AntennaSelect() As String = {"没有定义", languageSelect.T153(languageSelect.language), languageSelect.T154(languageSelect.language)}
    Public FSKString_EncriptionSelect() As String = {"没有定义", languageSelect.T203(languageSelect.language), languageSelect.T202(languageSelect.language)}
    Public FSKSetting_LoraParameter() As String = {"没有定义", "Lora01", "Lora02", "Lora03", "Lora04", "Lora05", "Lora06", "Lora07", "Lora08", "Lora09", "Lora10", "FSK-30"}
    Public FSK_TotalParameter() As String = {"没有定义", "FSK-01 2.4K", "FSK-02 10K", "FSK-03 19.2K", "FSK-04 100K", "FSK-05 200K"}
    ''' <summary>
    ''' This table has no placeholder, so index 0 already gives "8-N-1".
    ''' </summary>
    Public FSKString_UartFormat() As String = {"8-N-1", "8-O-1", "8-E-1"}
    ''' <summary>
    ''' Nine dash strings, each longer than the one before, for indexes 0 to 8.
    ''' </summary>
    Public FSKString_LinkProgress() As String = {"---", "-----", "-------", "--------", "----------", "------------", "--------------", "----------------", "-------------------"}

    Public FSKSetting_Panid As String = "A201"
    Public FSKSetting_selfAdd As String = "6677"

    ''' <summary>
    ''' The starting value 0 matches none of the step values 1 to 10 below.
    ''' </summary>
    Public FSKsys_StatusCount As Byte = 0

    ''' <summary>
    ''' These step values are ordinary Byte variables, not constants, so any code can reassign them.
    ''' </summary>
    Public FSKsys_Start As Byte = 1
    Public FSKsys_IsLinking As Byte = 2
    Public FSKsys_Linked As Byte = 3
    Public FSKsys_IsReading As Byte = 4
    Public FSKsys_Readed As Byte = 5
    Public FSKsys_ISWriting As Byte = 6
    Public FSKsys_Writed As Byte = 7
    Public FSKsys_ISRestarting As Byte = 8
    Public FSKsys_Restarted As Byte = 9
    Public FSKsys_LinkError As Byte = 10
    Public FSK_linkCounter As Byte = 0
    Public FSK_displayCount As Byte = 0
    ''' <summary>
    ''' Fixed command frames that are kept as byte arrays. FSKIns_WriteModule has no initial
    ''' content, and its length is held separately in FSKIns_WriteModuleLen.
    ''' </summary>
    Public FSKIns_LinkModule() As Byte = {&HFC, &H3, &H1, &H44, &H54, &H4B, &HE3}
    Public FSKIns_ReadModule() As Byte = {&HFC, &H3, &H2, &H44, &H54, &H4B, &HE4}
    Public FSKIns_WriteModuleLen As Byte = 0
    Public FSKIns_RestartModule() As Byte = {&HFC, &H3, &H4, &H44, &H54, &H4B, &HE6}
    Public FSK_parameterPackageLen As Byte = 0
    Public FSKgetWriteInsStatus As Boolean = False

    Public FSKIns_GetRssi() As Byte = {&HFC, &H3, &H11, &H44, &H54, &H4B, &HF3}

    Public FSKVersion As String = "20230128"

    ''' <summary>
    ''' Entry 0 is "nop". Entries 1 to 10 follow the order of the ten FSK_Error_ flags for the plain
    ''' fields, and entries 11 to 20 follow the pre- flags.
    ''' </summary>
    Public FSKErrorList() As String = {"nop", "Point Type Error", "PAN ID Error", "Channel Error", "Transfer Model Error", "User Address Error", "Uart Braud Rate Error", "Uart Parity Error", "is Use Security Error", "Password Error", "FSK Parameter Error", "Pre Point Type Error", "Pre PAN ID Error", "Pre Channel Error", "Pre Transfer Model Error", "Pre User Address Error", "Pre Uart Braud Rate Error", "Pre Uart Parity Error", "Pre is Use Security Error", "Pre Password Error", "Pre FSK Parameters Error"}
    Public FSKErrorInf As String = ""
    Public FSK_Error_pointType As Byte = 0
    Public FSK_Error_panId As Byte = 0
    Public FSK_Error_channel As Byte = 0
    Public FSK_Error_transModel As Byte = 0
    Public FSK_Error_userAdd As Byte = 0
    Public FSK_Error_braudRate As Byte = 0
    Public FSK_Error_parity As Byte = 0
    Public FSK_Error_isUseSecurity As Byte = 0
    Public FSK_Error_securityCode As Byte = 0
    Public FSK_Error_fSKTotalSetting As Byte = 0
    Public FSK_Error_prePointType As Byte = 0
    Public FSK_Error_prePanId As Byte = 0
    Public FSK_Error_preChannel As Byte = 0
    Public FSK_Error_preTransModel As Byte = 0
    Public FSK_Error_preUserAdd As Byte = 0
    Public FSK_Error_preBraudRate As Byte = 0
    Public FSK_Error_preUartParity As Byte = 0
    Public FSK_Error_preIsUseSecurity As Byte = 0
    Public FSK_Error_preSecurityCode As Byte = 0
    Public FSK_Error_preFskTotalSetting As Byte = 0

    Public allowCellChange As Byte = 0

End Module
