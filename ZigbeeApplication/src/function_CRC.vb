''' <summary>
''' Computes a 16-bit CRC with reflected polynomial 0xA001 and start value 0xFFFF in two ways:
''' CRC16_2 uses the sixteen-entry table four bits at a time, while CheckCRCModBus feeds each byte
''' through CalcCRCModBus bit by bit and then swaps the two result bytes.
''' </summary>
Module function_CRC
    ' 6.1 测试数据定义
    Public sampleCrcData() As Byte = {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8, &H9, &HA}
    '6.4 CRC
    Public wCRCTalbeAbs() As UShort = {&H0, &HCC01, &HD801, &H1400, _
                                       &HF001, &H3C00, &H2800, &HE401, _
                                       &HA001, &H6C00, &H7800, &HB401, _
                                       &H5000, &H9C01, &H8801, &H4400}

    Public Function CRC16_2(ByVal pchMsg() As Byte, ByVal wDataLen As UShort) As Integer
        Dim wCRC As UShort = &HFFFF
        Dim chChar As Byte = 0
        Dim i As New UShort
        i = 0
        While i < wDataLen
            chChar = pchMsg(i)
            ' Low nibble first: the table entry for that nibble xored with the register's low four
            ' bits stands in for four single-bit steps, e.g. entry 1 is 0xCC01.
            wCRC = wCRCTalbeAbs(((chChar Xor wCRC)) And 15) Xor (wCRC \ 16)
            wCRC = wCRCTalbeAbs((((chChar \ 16) Xor wCRC)) And 15) Xor (wCRC \ 16)
            i = i + 1
        End While
        ' The register is returned without the byte swap that CheckCRCModBus applies.
        Return wCRC
    End Function
    Public Function CheckCRCModBus(ByVal pDataIn() As Byte, ByVal iLenIn As UShort) As UShort
        Dim result As UShort = &HFFFF
        Dim chCRCLIn As UShort = 0
        Dim chCRCHIn As UShort = 0
        Dim i As Object
        Dim wCRCout As UShort = &HFFFF
        For i = 0 To iLenIn - 1
            wCRCout = CalcCRCModBus(pDataIn(i), wCRCout)
        Next
        ' Swaps bytes so the low CRC byte ends up high, e.g. 0x1234 becomes 0x3412.
        chCRCHIn = wCRCout \ 256
        chCRCLIn = wCRCout Mod 256
        result = chCRCLIn * 256
        result = (result And &HFF00) + chCRCHIn
        Return result
    End Function
    Public Function CalcCRCModBus(ByVal cDataIn As Byte, ByVal wCRCIn As UShort) As UShort
        Dim j As Object
        Dim lowBit As UShort = 0

        wCRCIn = wCRCIn Xor cDataIn
        For j = 0 To 7
            lowBit = wCRCIn And &H1
            wCRCIn = wCRCIn \ 2
            wCRCIn = wCRCIn And &H7FFF
            ' The bit shifted out decides whether 0xA001 is xored in.
            If lowBit = 1 Then
                wCRCIn = wCRCIn Xor &HA001
            End If
            wCRCIn = wCRCIn And &HFFFF
        Next
        Return wCRCIn
    End Function
End Module
