''' <summary>
''' Holds one public procedure whose empty body does nothing when called.
''' </summary>
Module ZigbeeTopoFunction

    Public Sub creatDefaultSettingFile()

    End Sub

End Module
