''' <summary>
''' Loads a Motorola S-record text file into Form1.DataBuf in one of two layouts. The memory-order
''' loader puts each data byte at its record address and tracks the lowest and highest index
''' written. The input-file-order loader packs the data bytes one after another from index 0, in the
''' order the file lists them, using S19_iDataAddrEnd as a running write index. Both loaders read
''' file number 1 line by line, slice each line into count, address, data and checksum fields by
''' record type, and hand them to an extract function; a non-empty return string aborts the load.
''' Module fields carry state between a loader and its extract calls, so each loader resets them
''' before reading and then writes the resulting range to Form1.BufAddrLo and Form1.BufAddrHi.
''' </summary>
Module Module_S19
    Private S19_iS19StrAddr As Integer
    Private S19_iS19StrBaseAddr As Integer
    Private S19_iS19ExtendCtrlCode As Integer
    Private S19_iS19StrChksum As Integer
    ''' <summary>
    ''' Lowest DataBuf index written. The memory-order load lowers it from Integer.MaxValue as bytes
    ''' land; the file-order load keeps it at 0.
    ''' </summary>
    Private S19_iDataAddrStart As Integer
    ''' <summary>
    ''' In memory order, the highest DataBuf index written. In file order, the next free index, so
    ''' after the load it equals the number of bytes stored.
    ''' </summary>
    Private S19_iDataAddrEnd As Integer

    ''' <summary>
    ''' Scratch bytes for the record being checked. It is filled again by every call to either
    ''' extract function. It holds the most data bytes a count byte (up to FFh) allows.
    ''' </summary>
    Private S19_iS19StrData(255) As Integer

    ''' <summary>
    ''' Fills DataBuf at the addresses the S1, S2 and S3 records give and shows the header, start
    ''' address and stored range. It stops at the first record that S19_sExtractS19DataStr rejects.
    ''' </summary>
    Public Sub DataBufS19_vLoadS19FileMemoryOrder(ByVal FN_Read As String)

        Dim shBytCnt, iByte, iWord, iFrac As Byte
        Dim iByteCnt, iErr, iLen As Integer
        Dim iAddr, iChkSum, iNibbleCnt, iNibbleCngr As Integer
        Dim iCurrentBufOffset As Integer
        Dim sDataStr, sLine As String
        Dim iPtr, iLenSpace As Integer
        Dim sHeaderStr As String
        Dim sHeaderText As String
        Dim sCurrentRecordType As String
        Dim sCurrentByteCnt As String
        Dim sCurrentAddr As String
        Dim sCurrentData As String
        Dim sCurrentChecksum As String

        sHeaderStr = ""
        sHeaderText = ""

        sDataStr = ""
        sLine = ""

        iPtr = 0
        iLenSpace = 0

        iAddr = 0
        iByteCnt = 0
        iErr = 0

        iCurrentBufOffset = 0
        iChkSum = 0

        iNibbleCnt = 0
        iNibbleCngr = 0
        shBytCnt = 0
        iByte = 0
        iWord = 0
        iFrac = 0
        iCurrentBufOffset = 0
        ' Start begins at the largest Integer and End at 0, so the first stored byte sets both.
        S19_iDataAddrStart = Integer.MaxValue
        S19_iDataAddrEnd = 0

        FileOpen(1, FN_Read, OpenMode.Binary, OpenAccess.Read)
        ' Binary-mode file positions are 1-based, so position 1 is the first byte; LineInput still
        ' returns one text line per call.
        Seek(1, 1)

        Try
            Do While Not EOF(1)

                sLine = LineInput(1)

                ' Process the info from the left of the string
                sCurrentRecordType = Mid(sLine, 1, 2)
                ' The byte-count field is always characters 3 and 4, and the checksum is taken as
                ' the last two characters of whatever the line holds.
                sCurrentByteCnt = Mid(sLine, 3, 2)
                sCurrentChecksum = Right(sLine, 2)

                Select Case sCurrentRecordType
                    Case "S0" ' Original s19 format
                        sCurrentAddr = Mid(sLine, 5, 4)
                        ' Data starts after type, count and a 4-digit address (8 characters) and
                        ' stops before the 2 checksum characters, hence Len - 10. Example: an S1
                        ' line with 16 data bytes is 2+2+4+32+2 = 42 characters, giving 32 data
                        ' characters.
                        sCurrentData = Mid(sLine, 9, Len(sLine) - 10)
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                        If sDataStr = "" Then
                            sHeaderStr = ""

                            ' Each pair of hex digits becomes one character of the header text.
                            For iPtr = 1 To Len(sCurrentData) Step 2
                                sHeaderText = "&H" & Mid(sCurrentData, iPtr, 2)
                                sHeaderStr = sHeaderStr & Chr(Val(sHeaderText))
                            Next
                            Form1.DisplayStr("S19 Header: " & sHeaderStr)
                        End If
                    Case "S1" ' 16-bit address
                        sCurrentAddr = Mid(sLine, 5, 4)
                        sCurrentData = Mid(sLine, 9, Len(sLine) - 10)
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                    Case "S2" ' 24-bit address
                        sCurrentAddr = Mid(sLine, 5, 6)
                        ' A 6-digit address moves the data start to character 11 and removes 12
                        ' characters in total.
                        sCurrentData = Mid(sLine, 11, Len(sLine) - 12)
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                    Case "S3"  ' 32-bit address
                        sCurrentAddr = Mid(sLine, 5, 8)
                        ' An 8-digit address moves the data start to character 13 and removes 14
                        ' characters in total.
                        sCurrentData = Mid(sLine, 13, Len(sLine) - 14)
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                    ' No call is made here, so sDataStr keeps the previous record's result.
                    Case "S4" ' reserver

                    Case "S5"
                        ' This record is not passed to the extract function, so its checksum is
                        ' not checked and sDataStr keeps its previous value.
                        sCurrentAddr = Mid(sLine, 5, 4)
                        sCurrentData = ""

                    Case "S6"
                        sCurrentAddr = Mid(sLine, 5, 6)
                        sCurrentData = ""
                        ' The data field is empty, so the extract call only checks the count and
                        ' checksum and stores nothing.
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)

                    Case "S7"
                        sCurrentAddr = Mid(sLine, 5, 8)
                        sCurrentData = ""
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                        If sDataStr = "" Then
                            ' The start address is shown as the hex text read from the line, not
                            ' as a converted number.
                            Form1.DisplayStr("S19 Start: " & sCurrentAddr)
                        End If

                    Case "S8"
                        sCurrentAddr = Mid(sLine, 5, 6)
                        sCurrentData = ""
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                        If sDataStr = "" Then
                            Form1.DisplayStr("S19 Start: " & sCurrentAddr)
                        End If

                    Case "S9"
                        sCurrentAddr = Mid(sLine, 5, 4)
                        sCurrentData = ""
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                        If sDataStr = "" Then
                            Form1.DisplayStr("S19 Start: " & sCurrentAddr)
                        End If

                End Select

                ' Any failed record stops the whole load. Records before it stay in DataBuf, and
                ' BufAddrLo and BufAddrHi keep the empty range Form1 set before the load.
                If Not sDataStr = "" Then
                    ' Exit Sub still runs the Finally block below. FileClose with no argument
                    ' closes every file opened with FileOpen.
                    FileClose()
                    sHeaderStr = "Error found in :" & vbNewLine & vbNewLine & sLine & vbNewLine & vbNewLine & "Opertion Aborted!"
                    MsgBox(sHeaderStr, MsgBoxStyle.Critical, "Warning")
                    Exit Sub
                End If

            Loop

        Finally
            ' Also reached when a malformed line makes the parsing throw, so the next load can
            ' open file number 1 again.
            FileClose()
        End Try

        ' The range is reported and handed to Form1 only when End is at or above Start. An image
        ' with no stored data leaves Start at Integer.MaxValue and reports nothing.
        If S19_iDataAddrEnd >= S19_iDataAddrStart Then
            sHeaderStr = "Data start: " & S19_iDataAddrStart.ToString("X6") & "h"
            Form1.DisplayStr(sHeaderStr)
            sHeaderStr = "Data End: " & S19_iDataAddrEnd.ToString("X6") & "h"
            Form1.DisplayStr(sHeaderStr)
            ' Length counts Start to End inclusive. Example: Start 1000h and End 1FFFh give 1000h.
            iLen = S19_iDataAddrEnd - S19_iDataAddrStart + 1
            ' Str puts a leading space before a positive number, which separates it from the
            ' opening parenthesis.
            sHeaderStr = "Length: " & iLen.ToString("X6") & "h (" & Str(iLen) & ") bytes"
            Form1.DisplayStr(sHeaderStr)

            Form1.BufAddrLo = S19_iDataAddrStart
            Form1.BufAddrHi = S19_iDataAddrEnd
        End If

    End Sub

    ''' <summary>
    ''' Checks one record and, for data records other than S0, writes its bytes to DataBuf at the
    ''' record address. It returns an empty string on success, or the message it has just shown in a
    ''' MsgBox.
    ''' </summary>
    Private Function S19_sExtractS19DataStr(ByVal S19Type As String, ByVal S19Cnt As String, ByVal S19Addr As String, ByVal S19Data As String, ByVal S19CS As String) As String
        Dim iCnt, i, iVal, iDataLen As Integer
        Dim iAddr As Integer
        Dim iChksum As Integer
        Dim iAddrTmp As Integer
        Dim sCurrHeader As String
        Dim sHeadLine As String

        ' The type, count and address text lead each error message so the user can find the bad
        ' line.
        sCurrHeader = S19Type & S19Cnt & S19Addr & vbNewLine & vbNewLine

        ' Convert.ToInt32 with base 16 throws on non-hex text. That exception ends the loader's
        ' loop, and its Finally block still closes the file.
        iCnt = Convert.ToInt32(S19Cnt, &H10)
        iAddr = Convert.ToInt32(S19Addr, &H10)
        ' The count covers address bytes, data bytes and the checksum byte, so removing the
        ' address bytes and 1 leaves the data byte count. Example: count 13h (19) with a 4-digit
        ' address gives 19 - 2 - 1 = 16.
        iCnt -= (Len(S19Addr) >> 1)
        iCnt -= 1
        ' Two hex characters per byte; an odd character count is truncated by the shift.
        iDataLen = Len(S19Data) >> 1

        If iDataLen <> iCnt Then
            S19_sExtractS19DataStr = "Incorrect Data byte found ! This data string will be ignored."
            MsgBox(sCurrHeader + S19_sExtractS19DataStr, MsgBoxStyle.Critical, "Error")
            Exit Function
        End If

        ' Slot 0 holds the data count, so data bytes start at slot 1.
        S19_iS19StrData(0) = iCnt

        i = 1
        iAddrTmp = iAddr
        ' The checksum sums the count byte and all four address bytes. A shorter address adds
        ' zeros for its upper bytes. Example: count 13h and address 1234h give 13h + 34h + 12h =
        ' 59h.
        iChksum = Convert.ToInt32(S19Cnt, &H10)

        iChksum += iAddrTmp And &HFF
        iAddrTmp >>= 8
        iChksum += iAddrTmp And &HFF
        iAddrTmp >>= 8
        iChksum += iAddrTmp And &HFF
        iAddrTmp >>= 8
        iChksum += iAddrTmp And &HFF
        iAddrTmp >>= 8
        iChksum = iChksum And &HFF

        If Not S19Data = "" Then
            For iCnt = 1 To Len(S19Data) Step 2
                sHeadLine = Mid(S19Data, iCnt, 2)
                iVal = Convert.ToInt32(sHeadLine, &H10)
                S19_iS19StrData(i) = iVal
                i = i + 1
                ' Masking after each add keeps the running sum within 0 to FFh.
                iChksum = (iChksum + iVal) And &HFF
            Next
        End If

        ' The expected checksum is the ones' complement of the low byte of the sum. Example: S9
        ' with count 03 and address 0000 sums to 03h, so FFh - 03h = FCh.
        iChksum = &HFF - iChksum

        If iChksum <> Val("&H" & S19CS) Then
            S19_sExtractS19DataStr = "Incorrect Checksums found ! This data string will be ignored."
            MsgBox(sCurrHeader + S19_sExtractS19DataStr, MsgBoxStyle.Critical, "Error")
            Exit Function
        End If

        ' S0 bytes are checked but never stored, and records without data store nothing.
        If Not S19Data = "" And Not S19Type = "S0" Then
            For iCnt = 1 To iDataLen
                ' Each byte is bounds-checked before it is written. A record that runs past the
                ' end keeps the bytes that fit and then fails.
                If (iAddr) <= UBound(Form1.DataBuf) Then
                    Form1.DataBuf(iAddr) = S19_iS19StrData(iCnt)

                    ' Start and End move only outward, so records in any order still give the full
                    ' span written.
                    If iAddr < S19_iDataAddrStart Then
                        S19_iDataAddrStart = iAddr
                    End If
                    If iAddr > S19_iDataAddrEnd Then
                        S19_iDataAddrEnd = iAddr
                    End If

                    iAddr += 1
                Else
                    S19_sExtractS19DataStr = "Data location exceeds the buffer size ! This data string will be ignored."
                    MsgBox(sCurrHeader + S19_sExtractS19DataStr, MsgBoxStyle.Critical, "Error")
                    Exit Function
                End If
            Next
        End If

        ' An empty string tells the loader the record passed.
        S19_sExtractS19DataStr = ""

    End Function

    ''' <summary>
    ''' Packs the data bytes of S1, S2 and S3 records into DataBuf from index 0 in file order,
    ''' ignoring their addresses, and shows the resulting length.
    ''' </summary>
    Public Sub DataBufS19_vLoadS19FileInputFileOrder(ByVal FN_Read As String)
        Dim shBytCnt, iByte, iWord, iFrac As Byte
        Dim iByteCnt, iErr, iLen, iCnt As Integer
        Dim iAddr, iChkSum, iNibbleCnt, iNibbleCngr As Integer
        Dim iCurrentBufOffset As Integer
        Dim sDataStr, sLine As String
        Dim iPtr, iLenSpace As Integer
        Dim sHeaderStr As String
        Dim sHeaderText As String
        Dim sCurrentRecordType As String
        Dim sCurrentByteCnt As String
        Dim sCurrentAddr As String
        Dim sCurrentData As String
        Dim sCurrentChecksum As String

        sHeaderStr = ""
        sHeaderText = ""

        sDataStr = ""
        sLine = ""

        iPtr = 0
        iLenSpace = 0

        iAddr = 0
        iByteCnt = 0
        iErr = 0

        iCurrentBufOffset = 0
        iChkSum = 0

        iNibbleCnt = 0
        iNibbleCngr = 0
        shBytCnt = 0
        iByte = 0
        iWord = 0
        iFrac = 0
        iCurrentBufOffset = 0
        ' Start stays 0 and End becomes the write cursor, which begins at index 0.
        S19_iDataAddrStart = 0
        S19_iDataAddrEnd = 0

        FileOpen(1, FN_Read, OpenMode.Binary, OpenAccess.Read)
        Seek(1, 1)

        Try
            Do While Not EOF(1)

                sLine = LineInput(1)

                ' Process the info from the left of the string
                sCurrentRecordType = Mid(sLine, 1, 2)
                sCurrentByteCnt = Mid(sLine, 3, 2)
                sCurrentChecksum = Right(sLine, 2)

                Select Case sCurrentRecordType
                    Case "S0" ' Original s19 format
                        sCurrentAddr = Mid(sLine, 5, 4)
                        sCurrentData = Mid(sLine, 9, Len(sLine) - 10)
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                        If sDataStr = "" Then
                            sHeaderStr = ""

                            For iPtr = 1 To Len(sCurrentData) Step 2
                                sHeaderText = "&H" & Mid(sCurrentData, iPtr, 2)
                                sHeaderStr = sHeaderStr & Chr(Val(sHeaderText))
                            Next
                            ' The header text passes through Form1.ConvertAsciiToUnicodeGB2312
                            ' before display, which the memory-order loader does not do.
                            sHeaderStr = Form1.ConvertAsciiToUnicodeGB2312(sHeaderStr)
                            Form1.DisplayStr("S19 Header: " & sHeaderStr)
                        End If
                    Case "S1" ' 16-bit address
                        sCurrentAddr = Mid(sLine, 5, 4)
                        sCurrentData = Mid(sLine, 9, Len(sLine) - 10)
                        ' Only S1, S2 and S3 use the packing extract function. S0 and the
                        ' data-less records still go to S19_sExtractS19DataStr, which stores
                        ' nothing for them, so they never move the cursor.
                        sDataStr = S19_sExtractS19DataStrPerFile(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                    Case "S2" ' 24-bit address
                        sCurrentAddr = Mid(sLine, 5, 6)
                        sCurrentData = Mid(sLine, 11, Len(sLine) - 12)
                        sDataStr = S19_sExtractS19DataStrPerFile(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                    Case "S3"  ' 32-bit address
                        sCurrentAddr = Mid(sLine, 5, 8)
                        sCurrentData = Mid(sLine, 13, Len(sLine) - 14)
                        sDataStr = S19_sExtractS19DataStrPerFile(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                    Case "S4" ' reserver

                    Case "S5"
                        sCurrentAddr = Mid(sLine, 5, 4)
                        sCurrentData = ""

                    Case "S6"
                        sCurrentAddr = Mid(sLine, 5, 6)
                        sCurrentData = ""
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)

                    Case "S7"
                        sCurrentAddr = Mid(sLine, 5, 8)
                        sCurrentData = ""
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                        If sDataStr = "" Then
                            Form1.DisplayStr("S19 Start: " & sCurrentAddr)
                        End If

                    Case "S8"
                        sCurrentAddr = Mid(sLine, 5, 6)
                        sCurrentData = ""
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                        If sDataStr = "" Then
                            Form1.DisplayStr("S19 Start: " & sCurrentAddr)
                        End If

                    Case "S9"
                        sCurrentAddr = Mid(sLine, 5, 4)
                        sCurrentData = ""
                        sDataStr = S19_sExtractS19DataStr(sCurrentRecordType, sCurrentByteCnt, sCurrentAddr, sCurrentData, sCurrentChecksum)
                        If sDataStr = "" Then
                            Form1.DisplayStr("S19 Start: " & sCurrentAddr)
                        End If

                End Select

                If Not sDataStr = "" Then
                    FileClose()
                    sHeaderStr = "Error found in :" & vbNewLine & vbNewLine & sLine & vbNewLine & vbNewLine & "Opertion Aborted!"
                    MsgBox(sHeaderStr, MsgBoxStyle.Critical, "Warning")
                    Exit Sub
                End If

            Loop

        Finally
            ' Also reached when a malformed line makes the parsing throw, so the next load can
            ' open file number 1 again.
            FileClose()
        End Try

        If S19_iDataAddrEnd >= 2 And S19_iDataAddrEnd <= UBound(Form1.DataBuf) Then
            iCnt = Form1.DataBuf(S19_iDataAddrEnd - 2)
            iCnt = Form1.DataBuf(S19_iDataAddrEnd)
        End If
        ' The cursor points one past the last byte stored, so stepping it back gives the last
        ' index written. Example: 300 bytes leave End at 300, so End becomes 299 and Length is 299
        ' - 0 + 1 = 300. With no data, End becomes -1 and nothing is reported.
        S19_iDataAddrEnd -= 1

        If S19_iDataAddrEnd >= S19_iDataAddrStart Then
            ' This message tells the user that any later CRC covers the bytes in file order.
            sHeaderStr = "CRC Calculation follows the data order sequence in S19 Input file."
            Form1.DisplayStr(sHeaderStr)
            iLen = S19_iDataAddrEnd - S19_iDataAddrStart + 1
            sHeaderStr = "Length: " & iLen.ToString("X6") & "h (" & Str(iLen) & ") bytes"
            Form1.DisplayStr(sHeaderStr)

            Form1.BufAddrLo = S19_iDataAddrStart
            Form1.BufAddrHi = S19_iDataAddrEnd
        End If

    End Sub

    ''' <summary>
    ''' Performs the same count and checksum checks as S19_sExtractS19DataStr, but appends the data
    ''' bytes at the shared write cursor S19_iDataAddrEnd instead of at the record address.
    ''' </summary>
    Private Function S19_sExtractS19DataStrPerFile(ByVal S19Type As String, ByVal S19Cnt As String, ByVal S19Addr As String, ByVal S19Data As String, ByVal S19CS As String) As String
        Dim iCnt, i, iVal, iDataLen As Integer
        Dim iAddr As Integer
        Dim iChksum As Integer
        Dim iAddrTmp As Integer
        Dim sCurrHeader As String
        Dim sHeadLine As String

        sCurrHeader = S19Type & S19Cnt & S19Addr & vbNewLine & vbNewLine

        iCnt = Convert.ToInt32(S19Cnt, &H10)
        iAddr = Convert.ToInt32(S19Addr, &H10)
        iCnt -= (Len(S19Addr) >> 1)
        iCnt -= 1
        iDataLen = Len(S19Data) >> 1

        If iDataLen <> iCnt Then
            S19_sExtractS19DataStrPerFile = "Incorrect Data byte found ! This data string will be ignored."
            MsgBox(sCurrHeader + S19_sExtractS19DataStrPerFile, MsgBoxStyle.Critical, "Error")
            Exit Function
        End If

        S19_iS19StrData(0) = iCnt

        i = 1
        iAddrTmp = iAddr
        iChksum = Convert.ToInt32(S19Cnt, &H10)

        iChksum += iAddrTmp And &HFF
        iAddrTmp >>= 8
        iChksum += iAddrTmp And &HFF
        iAddrTmp >>= 8
        iChksum += iAddrTmp And &HFF
        iAddrTmp >>= 8
        iChksum += iAddrTmp And &HFF
        iAddrTmp >>= 8
        iChksum = iChksum And &HFF

        If Not S19Data = "" Then
            ' The checksum loop also copies the bytes into the scratch array, so the store loop
            ' below can run only after the checksum test.
            For iCnt = 1 To Len(S19Data) Step 2
                sHeadLine = Mid(S19Data, iCnt, 2)
                iVal = Convert.ToInt32(sHeadLine, &H10)
                S19_iS19StrData(i) = iVal
                i = i + 1
                iChksum = (iChksum + iVal) And &HFF
            Next
        End If

        iChksum = &HFF - iChksum

        If iChksum <> Val("&H" & S19CS) Then
            S19_sExtractS19DataStrPerFile = "Incorrect Checksums found ! This data string will be ignored."
            MsgBox(sCurrHeader + S19_sExtractS19DataStrPerFile, MsgBoxStyle.Critical, "Error")
            Exit Function
        End If

        If Not S19Data = "" And Not S19Type = "S0" Then
            For iCnt = 1 To iDataLen
                ' The cursor is checked before every byte. A record that would overflow DataBuf
                ' keeps the bytes already placed, and the cursor stays one past the last of them.
                If S19_iDataAddrEnd <= UBound(Form1.DataBuf) Then
                    ' The write index, not the record address, decides where the byte goes and
                    ' whether it fits. Gaps and address order in the file do not affect the layout.
                    Form1.DataBuf(S19_iDataAddrEnd) = S19_iS19StrData(iCnt)
                    ' Moving the cursor on after each byte makes the next record continue right
                    ' after this one.
                    S19_iDataAddrEnd += 1
                Else
                    S19_sExtractS19DataStrPerFile = "Data location exceeds the buffer size ! This data string will be ignored."
                    MsgBox(sCurrHeader + S19_sExtractS19DataStrPerFile, MsgBoxStyle.Critical, "Error")
                    Exit Function
                End If
            Next
        End If

        ' An empty string tells the loader the record passed.
        S19_sExtractS19DataStrPerFile = ""

    End Function

End Module
