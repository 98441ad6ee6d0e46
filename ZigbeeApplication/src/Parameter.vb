Module Parameter
    ''' <summary>
    ''' 1 when the module is reached over a remote link: the link reply window widens and titles
    ''' carry "-R".
    ''' </summary>
    Public useRemoteLink As Byte = 0
    ''' <summary>
    ''' Firmware version from the last Zigbee link reply, set by ModuleConfigLinked.
    ''' </summary>
    Public ModuleVersion As Byte = 0
    Public FirmwareVersionAbove72 As Boolean = False
    Public configUartIsOpen As Boolean = False
    Public ZigbeeConfigBuildData As String = "20230128"

    ''' <summary>
    ''' Help pictures, in Pic beside the program.
    ''' </summary>
    Public fHelpLoraMeshC As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pic", "helpLoraMeshC.png")
    Public fHelpLoraMeshE As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pic", "helpLoraMeshE.png")
    Public fHelpZigbeeConfigC As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pic", "helpZigbeeConfigC.png")
End Module
