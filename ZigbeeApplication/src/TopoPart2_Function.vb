' Keeps a rolling history of received 13-byte node records and merges it into one topology table,
' then derives per-grade counts, parent/child lists and lookups from that table. P2_getSampleData
' writes the newest sample into slot 5, ramChangeAll moves every slot down one, and ramComboAll
' merges slots 1-4 into P2_TopoData, keyed by the 16-bit address in bytes 2-3, before
' updateRankBiao reorders it into first-seen order. getSamRouteNumbers produces the counts that
' getMaxRouteGrad and getMaxSamRouteInGrad read back through P2_samRouteNumbers.
' getPointInEveryGrad expects P2_pointAndChild in the triple layout that getPointAndChildAdd
' returns, and it also depends on P2_allPointNumbers, which getPointAndChildAdd sets.
Imports System.Object
Imports System.Object.ReferenceEquals
Module TopoPart2


    ''' <summary>
    ''' Merged topology rows; only rows 0..P2_TopoDataIndex-1 are valid, and the loops touch columns
    ''' 0-12 only.
    ''' </summary>
    Public P2_TopoData(200, 13) As Byte
    Public P2_TopoDataIndex As Integer = 0

    ''' <summary>
    ''' Slot 5 receives each new sample and ramChangeAll shifts data toward slot 1, so slot 1 is the
    ''' oldest; each matching _index is that slot's valid row count.
    ''' </summary>
    Public P2_receiveData1(200, 13) As Byte '接收缓存RAM
    Public P2_receiveData2(200, 13) As Byte
    Public P2_receiveData3(200, 13) As Byte
    Public P2_receiveData4(200, 13) As Byte
    Public P2_receiveData5(200, 13) As Byte

    Public P2_receiveData1_index As Integer = 0
    Public P2_receiveData2_index As Integer = 0
    Public P2_receiveData3_index As Integer = 0
    Public P2_receiveData4_index As Integer = 0
    Public P2_receiveData5_index As Integer = 0


    ''' <summary>
    ''' Returns a new array holding the first inIndex rows of inRam and zeroes inRam, whose contents
    ''' the caller shares because arrays are references. For an inIndex of 200 or more, or a
    ''' negative one, no branch runs: the result stays all zero and inRam is untouched.
    ''' </summary>
    Function ramChange(ByVal inRam(,) As Byte, ByVal inIndex As Integer) As Byte(,)
        Dim outRam(200, 13) As Byte
        Dim cntx As Object
        Dim cnty As Object

        ' Example: inIndex 3 copies rows 0-2 out and then clears all 200 source rows, so the data
        ' lives only in the returned array.
        If inIndex < 200 And inIndex >= 1 Then
            For cntx = 0 To 199
                For cnty = 0 To 12
                    outRam(cntx, cnty) = 0
                Next
            Next

            For cntx = 0 To inIndex - 1
                For cnty = 0 To 12
                    outRam(cntx, cnty) = inRam(cntx, cnty)
                Next
            Next

            For cntx = 0 To 199
                For cnty = 0 To 12
                    inRam(cntx, cnty) = 0
                Next
            Next
        End If

        If inIndex = 0 Then
            For cntx = 0 To 199
                For cnty = 0 To 12
                    outRam(cntx, cnty) = 0
                Next
            Next
        End If

        Return (outRam)
    End Function


    ''' <summary>
    ''' The order is required: slot 1 takes slot 2 before slot 2 is overwritten by slot 3, and so
    ''' on. Slot 5's contents end up cleared by ramChange, but P2_receiveData5_index keeps its count
    ''' until P2_getSampleData resets it.
    ''' </summary>
    Sub ramChangeAll()
        P2_receiveData1 = ramChange(P2_receiveData2, P2_receiveData2_index)
        P2_receiveData1_index = P2_receiveData2_index
        P2_receiveData2 = ramChange(P2_receiveData3, P2_receiveData3_index)
        P2_receiveData2_index = P2_receiveData3_index
        P2_receiveData3 = ramChange(P2_receiveData4, P2_receiveData4_index)
        P2_receiveData3_index = P2_receiveData4_index
        P2_receiveData4 = ramChange(P2_receiveData5, P2_receiveData5_index)
        P2_receiveData4_index = P2_receiveData5_index
    End Sub

    ''' <summary>
    ''' Rebuilds P2_TopoData from empty out of slots 1-4, oldest first; because ramCombOne
    ''' overwrites a matching address, the newest record for each address wins. Slot 5 is not
    ''' merged.
    ''' </summary>
    Sub ramComboAll()
        Dim cntx As Object
        Dim cnty As Object

        For cntx = 0 To 199
            For cnty = 0 To 12
                P2_TopoData(cntx, cnty) = 0
            Next
        Next
        P2_TopoDataIndex = 0

        ramCombOne(P2_receiveData1, P2_receiveData1_index)
        ramCombOne(P2_receiveData2, P2_receiveData2_index)
        ramCombOne(P2_receiveData3, P2_receiveData3_index)
        ramCombOne(P2_receiveData4, P2_receiveData4_index)

        ' Cycles 0,1,2,3,4,0 across calls.
        P2_testCount = P2_testCount + 1
        If P2_testCount >= 5 Then P2_testCount = 0

        updateRankBiao()
    End Sub

    ''' <summary>
    ''' Collects every ranked address that has no row in the current P2_TopoData. Example: rank
    ''' {0x0001,0x0002,0x0003} with rows for 0x0001 and 0x0003 gives P2_lostPoint {0x0002} and index
    ''' 1.
    ''' </summary>
    Sub getLostPoint()
        Dim cntx As Object
        Dim cnty As Object
        Dim inPoint As Integer
        Dim findPoint As Boolean = False

        P2_lostPointIndex = 0
        For cntx = 0 To P2_rankIndex - 1
            findPoint = False

            For cnty = 0 To P2_TopoDataIndex - 1
                ' Byte 2 is the high byte: 0x12,0x34 gives 0x1234.
                inPoint = P2_TopoData(cnty, 2) * 256 + P2_TopoData(cnty, 3)

                If inPoint = P2_rankBiao(cntx) Then
                    findPoint = True
                End If
            Next

            If findPoint = False Then
                P2_lostPoint(P2_lostPointIndex) = P2_rankBiao(cntx)
                P2_lostPointIndex = P2_lostPointIndex + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' P2_rankBiao is a cumulative first-seen list of addresses, and nothing here removes entries
    ''' from it. P2_TopoData is reordered so that rows with already-ranked addresses come first in
    ''' rank order, followed by rows with new addresses, which are also appended to the rank list.
    ''' </summary>
    Sub updateRankBiao()
        Dim cntx As Object
        Dim cnty As Object
        Dim cntc As Object
        Dim inPoint As Integer
        Dim tempTopo(200, 13) As Byte
        Dim tempTopoIndex As Integer = 0

        Dim findPoint As Boolean = False

        ' Seeds an empty rank with row 0's address; the second pass then sees it as ranked and
        ' does not add it again.
        If P2_rankIndex = 0 And P2_TopoDataIndex > 0 Then
            inPoint = P2_TopoData(0, 2) * 256 + P2_TopoData(0, 3)
            P2_rankBiao(0) = inPoint
            P2_rankIndex = 1
        End If

        If P2_rankIndex >= 1 And P2_TopoDataIndex >= 1 Then
            ' Example: rank {0x0005,0x0002} with rows [0x0002,0x0007,0x0005] gives temp
            ' [0x0005,0x0002] after this pass.
            For cntx = 0 To P2_rankIndex - 1
                For cnty = 0 To P2_TopoDataIndex - 1
                    inPoint = P2_TopoData(cnty, 2) * 256 + P2_TopoData(cnty, 3)
                    findPoint = False

                    If inPoint = P2_rankBiao(cntx) Then
                        findPoint = True

                        For cntc = 0 To 12
                            tempTopo(tempTopoIndex, cntc) = P2_TopoData(cnty, cntc)
                        Next

                        tempTopoIndex = tempTopoIndex + 1
                    End If
                Next
            Next

            ' Continuing the example, 0x0007 is unranked, so temp becomes [0x0005,0x0002,0x0007]
            ' and the rank list grows to three entries.
            For cntx = 0 To P2_TopoDataIndex - 1
                inPoint = P2_TopoData(cntx, 2) * 256 + P2_TopoData(cntx, 3)

                findPoint = False
                For cnty = 0 To P2_rankIndex - 1
                    If inPoint = P2_rankBiao(cnty) Then
                        findPoint = True
                    End If
                Next

                If findPoint = False Then
                    For cntc = 0 To 12
                        tempTopo(tempTopoIndex, cntc) = P2_TopoData(cntx, cntc)
                    Next

                    tempTopoIndex = tempTopoIndex + 1

                    P2_rankBiao(P2_rankIndex) = inPoint
                    P2_rankIndex = P2_rankIndex + 1
                End If
            Next

            For cntx = 0 To tempTopoIndex - 1
                For cnty = 0 To 12
                    P2_TopoData(cntx, cnty) = tempTopo(cntx, cnty)
                Next
            Next
            P2_TopoDataIndex = tempTopoIndex
        End If
    End Sub

    ''' <summary>
    ''' A row is merged only if byte 0 is &amp;HED and byte 12 equals CalcuXY of the whole 13-byte
    ''' row. A known address overwrites its existing row; otherwise the row is appended.
    ''' </summary>
    Sub ramCombOne(ByVal ramInPut(,) As Byte, ByVal ramInPutIndex As Integer)
        Dim cnti As Object
        Dim cntc As Object
        Dim cntx As Object
        Dim cnty As Object

        Dim tempRam(12) As Byte
        Dim tempSum As Byte
        Dim findPoint As Boolean = False
        Dim itemPoint As Object
        Dim inPoint As Integer

        If ramInPutIndex > 0 Then
            For cnti = 0 To ramInPutIndex - 1
                For cntc = 0 To 12
                    tempRam(cntc) = ramInPut(cnti, cntc)
                Next

                tempSum = CalcuXY(tempRam)

                If tempRam(0) = &HED And tempSum = tempRam(12) Then

                    If P2_TopoDataIndex = 0 Then
                        For cntc = 0 To 12
                            P2_TopoData(0, cntc) = tempRam(cntc)
                        Next
                        P2_TopoDataIndex = P2_TopoDataIndex + 1
                    Else
                        inPoint = tempRam(2) * 256 + tempRam(3)

                        findPoint = False

                        For cntx = 0 To P2_TopoDataIndex - 1
                            itemPoint = P2_TopoData(cntx, 2) * 256 + P2_TopoData(cntx, 3)
                            If inPoint = itemPoint Then
                                findPoint = True

                                For cnty = 0 To 12
                                    P2_TopoData(cntx, cnty) = tempRam(cnty)
                                Next
                            End If
                        Next

                        ' GetUpperBound(0) is 200, so the table stops growing at 200 rows and
                        ' further new addresses are dropped.
                        If findPoint = False And P2_TopoDataIndex < P2_TopoData.GetUpperBound(0) Then
                            For cntc = 0 To 12
                                P2_TopoData(P2_TopoDataIndex, cntc) = tempRam(cntc)
                            Next

                            P2_TopoDataIndex = P2_TopoDataIndex + 1
                        End If
                    End If

                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' The input is a flat run of 13-byte records; the count is floor(Length/13) capped at 199. For
    ''' example, 40 bytes give 3 records and the trailing byte is ignored. Slot 5 is cleared first
    ''' so no rows from an earlier, longer sample remain.
    ''' </summary>
    Sub P2_getSampleData(ByVal input() As Byte)
        Dim samNumbers As Byte = Math.Min(input.Length \ 13, 199)
        Dim cntx As Object
        Dim cnty As Object

        For cntx = 0 To 199
            For cnty = 0 To 12
                P2_receiveData5(cntx, cnty) = 0
            Next
        Next
        P2_receiveData5_index = 0

        For cntx = 0 To samNumbers - 1
            For cnty = 0 To 12
                P2_receiveData5(cntx, cnty) = input(cntx * 13 + cnty)
            Next
        Next

        P2_receiveData5_index = samNumbers

        P2_receiveData5 = debugInputData(P2_receiveData5, P2_receiveData5_index)
    End Sub

    ''' <summary>
    ''' Copies slot 5 straight into slot 1, skipping the shift, and clears slot 5's contents.
    ''' </summary>
    Public Sub testRamComb()
        P2_receiveData1 = ramChange(P2_receiveData5, P2_receiveData5_index)
        P2_receiveData1_index = P2_receiveData5_index
    End Sub

    ''' <summary>
    ''' Changes inPut in place, then returns a fresh copy of its first inIndex rows. Only rows whose
    ''' bytes 9-10 are not both zero get byte 5 and byte 12 incremented, and byte 12 wraps from 255
    ''' to 0.
    ''' </summary>
    Function debugInputData(ByVal inPut(,) As Byte, ByVal inIndex As Integer) As Byte(,)
        Dim cntx As Object
        Dim cnty As Object
        Dim outPut(200, 13) As Byte
        Dim receivePoint As Integer

        For cntx = 0 To inIndex - 1
            receivePoint = inPut(cntx, 9) * 256 + inPut(cntx, 10)

            If receivePoint <> 0 Then
                inPut(cntx, 5) = inPut(cntx, 5) + 1

                If inPut(cntx, 12) = 255 Then
                    inPut(cntx, 12) = 0
                Else
                    inPut(cntx, 12) = inPut(cntx, 12) + 1
                End If
            End If
        Next


        For cntx = 0 To inIndex - 1
            For cnty = 0 To 12
                outPut(cntx, cnty) = inPut(cntx, cnty)
            Next
        Next

        Return (outPut)
    End Function


    ''' <summary>
    ''' Builds a histogram of byte 5 values 0-199 in column 1; column 0 stays zero. Example: byte 5
    ''' values {1,1,2} give out(1,1)=2 and out(2,1)=1.
    ''' </summary>
    Function getSamRouteNumbers() As Byte(,)
        Dim cntx As Object
        Dim cnty As Object
        Dim outPut(200, 1) As Byte

        If P2_TopoDataIndex > 0 Then

            For cntx = 0 To 199
                For cnty = 0 To P2_TopoDataIndex - 1
                    If P2_TopoData(cnty, 5) = cntx Then
                        outPut(cntx, 1) = outPut(cntx, 1) + 1
                    End If
                Next
            Next

        End If

        Return outPut
    End Function


    ''' <summary>
    ''' Counts how many byte-5 values occur at all, not the largest value; in the example above it
    ''' returns 2.
    ''' </summary>
    Function getMaxRouteGrad() As Byte
        Dim cntx As Object
        Dim outPut As Byte = 0

        For cntx = 0 To 199
            If P2_samRouteNumbers(cntx, 1) >= 1 Then
                outPut = outPut + 1
            End If
        Next

        Return outPut
    End Function


    ''' <summary>
    ''' Returns the largest row count in any single byte-5 value; in the example above it returns 2.
    ''' </summary>
    Function getMaxSamRouteInGrad() As Byte
        Dim cnty As Object
        Dim MaxSamRouteInGrad As Byte = P2_samRouteNumbers(0, 1)

        For cnty = 1 To 199
            If MaxSamRouteInGrad < P2_samRouteNumbers(cnty, 1) Then
                MaxSamRouteInGrad = P2_samRouteNumbers(cnty, 1)
            End If
        Next

        Return MaxSamRouteInGrad
    End Function


    ''' <summary>
    ''' Returns a flat array of triples: address, a byte-5-derived value, and a "/"-terminated child
    ''' list. Parents (distinct bytes 9-10) come first in first-seen order. Then each row address
    ''' that is not already listed gets its own byte 5 and "0/". P2_allPointNumbers is set to the
    ''' triple count.
    ''' </summary>
    Function getPointAndChildAdd() As String()
        Dim cntx As Object
        Dim cnty As Object

        Dim outPut((P2_TopoDataIndex + 2) * 3) As String

        Dim inPoint As String = ""
        Dim itemPointAdd As String
        Dim findPoint As Boolean = False

        Dim pointAdd(P2_TopoDataIndex) As String
        Dim pointAddIndex As Integer = 0
        ' Seeding with row 0's parent means row 0 is skipped as a duplicate in the loop below; the
        ' array has P2_TopoDataIndex+1 slots, enough for every distinct parent.
        pointAdd(0) = value_to_Hex_String(P2_TopoData(0, 9)) + value_to_Hex_String(P2_TopoData(0, 10))
        pointAddIndex = 1

        For cntx = 0 To P2_TopoDataIndex - 1
            inPoint = value_to_Hex_String(P2_TopoData(cntx, 9)) + value_to_Hex_String(P2_TopoData(cntx, 10))
            findPoint = False

            For cnty = 0 To pointAddIndex - 1
                If inPoint = pointAdd(cnty) Then
                    findPoint = True
                End If
            Next

            If findPoint = False Then
                pointAdd(pointAddIndex) = inPoint
                pointAddIndex = pointAddIndex + 1
            End If
        Next

        ' For a parent, field 1 comes from the last matching child's byte 5 minus 1, and field 2
        ' collects every child's address. Example: rows A (parent P, byte 5 = 1) and B (parent A,
        ' byte 5 = 2) give [P, hex 0, "A/"] and [A, hex 1, "B/"].
        For cntx = 0 To pointAddIndex - 1
            outPut(cntx * 3) = pointAdd(cntx)
            itemPointAdd = outPut(cntx * 3)
            findPoint = False

            For cnty = 0 To P2_TopoDataIndex - 1
                inPoint = value_to_Hex_String(P2_TopoData(cnty, 9)) + value_to_Hex_String(P2_TopoData(cnty, 10))

                If inPoint = itemPointAdd Then
                    outPut(cntx * 3 + 1) = value_to_Hex_String(P2_TopoData(cnty, 5) - 1)
                    outPut(cntx * 3 + 2) = outPut(cntx * 3 + 2) + value_to_Hex_String(P2_TopoData(cnty, 2)) + value_to_Hex_String(P2_TopoData(cnty, 3)) + "/"
                    findPoint = True
                End If
            Next
        Next

        Dim pointAdd_X_Y_Z(P2_TopoDataIndex * 2) As String

        For cntx = 0 To P2_TopoDataIndex - 1
            pointAdd_X_Y_Z(cntx * 2) = value_to_Hex_String(P2_TopoData(cntx, 2)) + value_to_Hex_String(P2_TopoData(cntx, 3))
            pointAdd_X_Y_Z(cntx * 2 + 1) = value_to_Hex_String(P2_TopoData(cntx, 5))
        Next

        ' Continuing the example, A is already a parent, so only B is added as [B, hex 2, "0/"],
        ' and the count becomes 3.
        Dim inParentPoint As String = ""
        For cntx = 0 To P2_TopoDataIndex - 1
            inParentPoint = pointAdd_X_Y_Z(cntx * 2)

            findPoint = False
            For cnty = 0 To pointAddIndex - 1
                itemPointAdd = outPut(cnty * 3)

                If inParentPoint = itemPointAdd Then
                    findPoint = True
                End If
            Next

            If findPoint = False Then
                outPut(pointAddIndex * 3) = inParentPoint
                outPut(pointAddIndex * 3 + 1) = pointAdd_X_Y_Z(cntx * 2 + 1)
                outPut(pointAddIndex * 3 + 2) = "0/"
                pointAddIndex = pointAddIndex + 1
            End If
        Next

        P2_allPointNumbers = pointAddIndex


        Return outPut
    End Function


    ''' <summary>
    ''' Slot g first collects the addresses whose byte 5 equals g. Each pass then overwrites slot
    ''' g+1 with the child lists of the addresses in slot g, before that slot is read, so every
    ''' level after slot 0 is derived from the level above. Example: slot 0 "A/" and A's children
    ''' "B/C/" make slot 1 "B/C/".
    ''' </summary>
    Function getPointInEveryGrad() As String()
        Dim cntx As Object
        Dim cnty As Object
        Dim cnti As Object
        Dim cntz As Object

        Dim outPut(P2_MaxRouteGrad) As String
        Dim tempString() As String
        Dim tempOutString As String


        For cntx = 0 To P2_MaxRouteGrad
            For cnty = 0 To P2_TopoDataIndex - 1
                If P2_TopoData(cnty, 5) = cntx Then
                    outPut(cntx) = outPut(cntx) + value_to_Hex_String(P2_TopoData(cnty, 2)) + value_to_Hex_String(P2_TopoData(cnty, 3)) + "/"
                End If
            Next
        Next

        ReDim tempString(P2_MaxSamRouteInGrad)

        For cntx = 0 To P2_MaxRouteGrad
            tempString = Split(outPut(cntx), "/")
            tempOutString = ""

            ' Stopping at Length-2 skips the empty string that Split leaves after the trailing
            ' "/".
            For cnti = 0 To tempString.Length - 2
                For cntz = 0 To P2_allPointNumbers
                    If tempString(cnti) = P2_pointAndChild(cntz * 3) Then
                        ' Leaves carry "0/" and contribute no children.
                        If P2_pointAndChild(cntz * 3 + 2) <> "0/" Then
                            tempOutString = tempOutString + P2_pointAndChild(cntz * 3 + 2)
                        End If
                    End If
                Next
            Next

            If cntx < P2_MaxRouteGrad Then
                outPut(cntx + 1) = tempOutString
            End If
        Next

        Return outPut
    End Function


    ''' <summary>
    ''' Returns byte 8 as hex for the row whose bytes 2-3 match input; the last match wins, and the
    ''' result is "" if none match.
    ''' </summary>
    Function getPointType(ByVal input As String) As String
        Dim cntx As Object
        Dim outPut As String = ""
        Dim pointAdd As String

        For cntx = 0 To P2_TopoDataIndex - 1
            pointAdd = value_to_Hex_String(P2_TopoData(cntx, 2)) + value_to_Hex_String(P2_TopoData(cntx, 3))
            If pointAdd = input Then
                outPut = value_to_Hex_String(P2_TopoData(cntx, 8))
            End If
        Next

        Return outPut
    End Function


    ''' <summary>
    ''' Each P2_allPointLocation entry is read as address/x/y, and getX returns field 1 of the last
    ''' matching entry among the first P2_allPointNumbers entries, or "" if none match.
    ''' </summary>
    Function getX(ByVal input As String) As String
        Dim cntx As Object
        Dim outPut As String = ""
        Dim tempString() As String

        For cntx = 0 To P2_allPointNumbers - 1
            tempString = Split(P2_allPointLocation(cntx), "/")

            If input = tempString(0) Then
                outPut = tempString(1)
            End If
        Next

        Return outPut
    End Function
    ''' <summary>
    ''' Same lookup as getX, but returns field 2.
    ''' </summary>
    Function getY(ByVal input As String) As String
        Dim cntx As Object
        Dim outPut As String = ""
        Dim tempString() As String

        For cntx = 0 To P2_allPointNumbers - 1
            tempString = Split(P2_allPointLocation(cntx), "/")

            If input = tempString(0) Then
                outPut = tempString(2)
            End If
        Next

        Return outPut
    End Function

    ''' <summary>
    ''' Matches the row on both its own address and its parent address, then reports byte 11 minus
    ''' 104. Example: byte 11 = 60 gives "-44dBm"; Str puts a leading space on values that are not
    ''' negative, so 110 gives " 6dBm".
    ''' </summary>
    Function getRSSI(ByVal fatherPoint As String, ByVal point As String) As String
        Dim cntx As Object
        Dim outPut As String = ""

        Dim inPoint As String
        Dim itemPoint As Object

        For cntx = 0 To P2_TopoDataIndex - 1
            inPoint = value_to_Hex_String(P2_TopoData(cntx, 2)) + value_to_Hex_String(P2_TopoData(cntx, 3))
            itemPoint = value_to_Hex_String(P2_TopoData(cntx, 9)) + value_to_Hex_String(P2_TopoData(cntx, 10))

            If point = inPoint And fatherPoint = itemPoint Then
                outPut = Str(P2_TopoData(cntx, 11) - 104) + "dBm"
            End If
        Next

        Return outPut
    End Function

End Module
