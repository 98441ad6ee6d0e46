''' <summary>
''' Fills a shared LR_fixParameter record from one of ten numbered presets, with each field taken
''' from the LR_modemType, LR_bandWidth, LR_SF, LR_codingRate and LR_txPower lookup tables. It then
''' writes that record, plus a frequency worked out from a channel number, into the grids of the
''' loraSetting form. displayLoraTable only reads the record, so it must run after
''' get_LR_fixParameter or getDefaultLrFixParameter to show current values.
''' </summary>
Module loraTable


    ''' <summary>
    ''' Only inputs 1 through 10 change the record; any other value, such as 0 or 11, falls to Case
    ''' Else and keeps the previous settings.
    ''' </summary>
    Public Sub get_LR_fixParameter(ByVal LrPinput As Byte)

        Select Case LrPinput
            'define in LoRa_Documentation_V1.4.pdf
            Case 1
                ' Every preset uses modem type entry 1 and tx power entry 5, so presets differ
                ' only in their bandwidth, SF and coding-rate indices.
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(9)         'bandWidth=250kHz
                LR_fixParameter.sf = LR_SF(8)
                LR_fixParameter.codingRate = LR_codingRate(4)       'code rate=1(4/5)
                LR_fixParameter.txPower = LR_txPower(5)

            Case 2
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(9)         'bandWidth=250kHz
                LR_fixParameter.sf = LR_SF(7)                       'SF=7
                LR_fixParameter.codingRate = LR_codingRate(4)       'code rate=1(4/5)
                LR_fixParameter.txPower = LR_txPower(5)

            ' From preset 3 on, the bandwidth index is 10, and the SF index drops by one per
            ' preset, from 8 here to 1 at preset 10.
            Case 3
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(10)         'bandWidth=125kHz
                LR_fixParameter.sf = LR_SF(8)
                LR_fixParameter.codingRate = LR_codingRate(2)       'code rate=1(2/3)
                LR_fixParameter.txPower = LR_txPower(5)

            Case 4
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(10)         'bandWidth=125kHz
                LR_fixParameter.sf = LR_SF(7)                       'SF=7
                LR_fixParameter.codingRate = LR_codingRate(2)       'code rate=1(2/3)
                LR_fixParameter.txPower = LR_txPower(5)

            Case 5
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(10)         'bandWidth=125kHz
                LR_fixParameter.sf = LR_SF(6)                       'SF=6
                LR_fixParameter.codingRate = LR_codingRate(2)       'code rate=1(2/3)
                LR_fixParameter.txPower = LR_txPower(5)

            Case 6
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(10)         'bandWidth=125kHz
                LR_fixParameter.sf = LR_SF(5)                       'SF=5
                LR_fixParameter.codingRate = LR_codingRate(2)       'code rate=1(2/3)
                LR_fixParameter.txPower = LR_txPower(5)

            ' Presets 7 to 10 use coding-rate index 1, where presets 1 and 2 use 4 and presets 3
            ' to 6 use 2.
            Case 7
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(10)         'bandWidth=125kHz
                LR_fixParameter.sf = LR_SF(4)                       'SF=4
                LR_fixParameter.codingRate = LR_codingRate(1)       'code rate=2(1/2)
                LR_fixParameter.txPower = LR_txPower(5)

            Case 8
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(10)         'bandWidth=125kHz
                LR_fixParameter.sf = LR_SF(3)                       'SF=3
                LR_fixParameter.codingRate = LR_codingRate(1)       'code rate=2(1/2)
                LR_fixParameter.txPower = LR_txPower(5)

            Case 9
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(10)         'bandWidth=125kHz
                LR_fixParameter.sf = LR_SF(2)                       'SF=2
                LR_fixParameter.codingRate = LR_codingRate(1)       'code rate=2(1/2)
                LR_fixParameter.txPower = LR_txPower(5)

            Case 10
                LR_fixParameter.modemType = LR_modemType(1)         'LoRa
                LR_fixParameter.bandWidth = LR_bandWidth(10)         'bandWidth=125kHz
                LR_fixParameter.sf = LR_SF(1)                       'SF=1
                LR_fixParameter.codingRate = LR_codingRate(1)       'code rate=2(1/2)
                LR_fixParameter.txPower = LR_txPower(5)

            Case Else                                      'default

        End Select


    End Sub

    Public Sub displayLoraTable()
        Dim freqMHz As Integer
        ' DataGridView indexing is (column, row). Column 1, rows 0 to 2, holds modem type,
        ' frequency and bandwidth; column 4, rows 0 to 2, holds SF, coding rate and tx power.
        loraSetting.DataGridView2(1, 0).Value = LR_fixParameter.modemType
        loraSetting.DataGridView2(1, 2).Value = LR_fixParameter.bandWidth
        loraSetting.DataGridView2(4, 0).Value = LR_fixParameter.sf
        loraSetting.DataGridView2(4, 1).Value = LR_fixParameter.codingRate
        loraSetting.DataGridView2(4, 2).Value = LR_fixParameter.txPower

        ' An empty (Nothing) cell converts to 0 and shows "---", while non-numeric text throws.
        freqMHz = Convert.ToInt32(loraSetting.DataGridView1(1, 2).Value)
        If freqMHz >= 30 And freqMHz <= 70 Then

            ' Channels 30 to 70 map linearly onto 470 to 510 MHz; for example, 45 gives 45 - 30 +
            ' 470 = 485, shown as "485MHz".
            freqMHz = freqMHz - 30 + 470
            loraSetting.DataGridView2(1, 1).Value = freqMHz.ToString + "MHz"
        Else
            loraSetting.DataGridView2(1, 1).Value = "---"
        End If


    End Sub

    Public Sub getDefaultLrFixParameter()
        ' The index is stored in the shared field before the refill, so it stays matched to the
        ' settings just applied.
        LR_fixParameterIndex = 10
        '(re)get fix parameter
        get_LR_fixParameter(LR_fixParameterIndex)
    End Sub

End Module
