Module Module_IntelHex
    ''' <summary>
    ''' Element 0 holds the record length, then come the data bytes, then the record checksum byte
    ''' at RecLen + 1, up to 256 for the largest length FFh.
    ''' </summary>
    Private IHex_iHexStrData(256) As Integer
    Private IHex_iHexStrAddr As Int32
    Private IHex_iHexStrBaseAddr As Int32
    Private IHex_iHexExtendCtrlCode As Int32
    Private IHex_iHexStrChksum As Int32
    Private IHex_iROMSizeScan As Int32
    Private IHex_iDataAddrStart As Int32
    Private IHex_iDataAddrEnd As Int32
    ''' <summary>
    ''' Loads an Intel HEX file into Form1.DataBuf at absolute addresses and reports the lowest and
    ''' highest address written.
    ''' </summary>
    Public Sub IHex_vLoadHexFile(ByVal FN_Read As String)
        Dim I As Int16 = 0, j As Integer
        Dim tmps As String = "", Slash As String = ""
        Dim HexFileLine As String = "", strCompare As String = ""
        Dim TmpStr As String = ""
        Dim ADDERR As Boolean
        Dim N1 As Integer
        '---
        Dim tmpu32 As UInt32
        Dim SegAddr As Int32
        Dim TmpVal As Int32
        '  CR/CC Parameters
        Dim HexDataCount As Byte
        Dim StartAddrHi, StartAddrLo As Integer
        Dim LineAddr, Addr As Integer
        Dim recData As Integer
        Dim RecAddr As Integer
        Dim RecLen As Integer
        Dim RecCtrlData As Byte
        Dim RecChkSum, chksum As Integer
        Dim FileReadLen As Integer
        '---

        HexFileLine = ""
        ADDERR = False
        N1 = 0
        tmpu32 = 0

        StartAddrHi = 0
        StartAddrLo = 0
        Addr = 0
        LineAddr = 0

        TmpVal = 0
        SegAddr = 0

        HexDataCount = 0
        recData = 0
        RecAddr = 0
        RecCtrlData = 0
        RecChkSum = 0
        RecLen = 0
        chksum = 0

        ' The start begins at the largest Int32 and the end at zero, so the first byte written
        ' sets both.
        IHex_iDataAddrStart = &H7FFFFFFF
        IHex_iDataAddrEnd = &H0

        IHex_iROMSizeScan = &H0

        ' Uses file number 1 in binary mode with record length 1. Seeking to 1 goes to the first
        ' byte, since file positions count from 1.
        FileOpen(1, FN_Read, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, 1)
        Seek(1, 1)

        IHex_iHexStrBaseAddr = 0
        ADDERR = False
        Try
            Do Until EOF(1)
                HexFileLine = LineInput(1)
                ' Lines are matched as exact text, so only these spellings are recognized. Any other
                ' record, including lower-case or other segment values, goes through the general path.
                If HexFileLine = ":00000001FF" Then
                    Exit Do
                ElseIf HexFileLine = ":0400000300000000F9" Then
                    IHex_iHexStrBaseAddr = 0
                    ADDERR = False
                ElseIf HexFileLine = ":020000020000FC" Then
                    IHex_iHexStrBaseAddr = 0
                    ADDERR = False
                ElseIf HexFileLine = ":020000021000EC" Then '64K addr
                    IHex_iHexStrBaseAddr = &H10000
                    ADDERR = False
                ElseIf HexFileLine = ":020000022000DC" Then '128K addr byte
                    IHex_iHexStrBaseAddr = &H20000
                    ADDERR = False
                ElseIf HexFileLine = ":020000023000CC" Then '192K addr byte
                    IHex_iHexStrBaseAddr = &H30000
                    ADDERR = False
                ElseIf Mid(HexFileLine, 1, 9) = ":02000004" Then
                    tmps = Mid(HexFileLine, 10, 4)
                    SegAddr = CType(Val("&H" & tmps), Long) << 16
                    tmpu32 = (Convert.ToUInt32(tmps, 16)) << 16
                    FileReadLen = UBound(Form1.DataBuf)
                    ' A base beyond the upper bound of Form1.DataBuf sets ADDERR. The data records
                    ' that follow are then dropped until another base record clears it.
                    If (tmpu32 > FileReadLen) Then
                        ADDERR = True
                        tmps = "> line '" & HexFileLine & "' is set to linear address 0x" & tmpu32.ToString("X8") & vbCrLf
                        TmpStr = TmpStr & tmps
                    Else
                        ADDERR = False
                        IHex_iHexStrBaseAddr = SegAddr
                    End If
                ElseIf ADDERR = False Then           'let's analyse the rest of codes.
                    ' A record that fails the length or checksum test is reported and skipped, and
                    ' loading goes on. Only data records (type 00) are copied to the buffer.
                    If Not IHC_vExtractHexStr(HexFileLine) Then
                        MsgBox("Error encountered in line address " & vbCrLf & HexFileLine)
                    ElseIf Mid(HexFileLine, 8, 2) = "00" Then
                        IHC_vFillBufferApp(IHex_iHexStrBaseAddr, IHex_iHexStrAddr)
                    End If
                End If
            Loop
        Finally
            ' Also reached when a malformed line makes the parsing throw, so the next load can
            ' open file number 1 again.
            ' FileClose with no argument closes every file opened with FileOpen.
            FileClose()
        End Try

        'Check the hex data range
        If IHex_iDataAddrEnd >= IHex_iDataAddrStart Then
            tmps = "Data start: " & IHex_iDataAddrStart.ToString("X6") & "h"
            Form1.DisplayStr(tmps)
            ' The end is the last address written, so data at 0000h to 00FFh gives a start of 0,
            ' an end of FFh and a length of 100h.
            tmps = "Data End: " & IHex_iDataAddrEnd.ToString("X6") & "h"
            Form1.DisplayStr(tmps)
            j = IHex_iDataAddrEnd - IHex_iDataAddrStart + 1
            tmps = "Length: " & j.ToString("X6") & "h (" & Str(j) & ") bytes"
            Form1.DisplayStr(tmps)
            Form1.BufAddrLo = IHex_iDataAddrStart
            Form1.BufAddrHi = IHex_iDataAddrEnd
        End If

    End Sub
    ''' <summary>
    ''' Parses one record into IHex_iHexStrData and IHex_iHexStrAddr. It returns True only when the
    ''' byte sum including the checksum is zero.
    ''' </summary>
    Private Function IHC_vExtractHexStr(ByVal H As String) As Boolean
        Dim I As Int32
        Dim tmpi32 As Int32
        Dim RecLen, LineAddr As Int32

        If Not Left(H, 1) = ":" Then
            IHC_vExtractHexStr = False
            Exit Function
        End If
        If Len(H) < 11 Then
            IHC_vExtractHexStr = False
            Exit Function
        End If
        RecLen = Convert.ToInt32(Mid(H, 2, 2), 16)
        ' The minimum length is 11 characters plus two per data byte: colon, length, address,
        ' type, data and checksum. For example, length 10h needs 43 characters.
        If Len(H) < ((RecLen * 2) + 11) Then
            MsgBox("Encountered length error in " & H)
            IHC_vExtractHexStr = False
            Exit Function
        End If
        IHex_iHexStrData(0) = RecLen
        LineAddr = Convert.ToInt32(Mid(H, 4, 4), 16)
        IHex_iHexStrAddr = LineAddr
        I = LineAddr + RecLen        'calc line address first
        tmpi32 = RecLen
        ' The + operator binds tighter than And, so the running sum is cut to a byte after each
        ' add.
        tmpi32 = tmpi32 + ((LineAddr And &HFF) + (LineAddr >> 8)) And &HFFI
        tmpi32 = tmpi32 + Val("&H" & Mid(H, 8, 2)) And &HFF
        Dim tmpdt As Integer
        Dim tmps As String
        ' This runs RecLen + 1 times, so the checksum byte is added too. A valid record sums to
        ' 00h, e.g. ":0300300002337A1E" gives 03+00+30+00+02+33+7A+1E = 100h.
        For I = 0 To RecLen
            tmps = Mid(H, 10 + I * 2, 2)
            tmpdt = CType(Val("&H" & tmps), Integer)
            IHex_iHexStrData(I + 1) = tmpdt
            tmpi32 = tmpi32 + Val("&H" & tmps) And &HFF
        Next I
        If tmpi32 = &H0 Then
            IHC_vExtractHexStr = True
        Else
            IHC_vExtractHexStr = False
        End If
    End Function

    ''' <summary>
    ''' Copies the parsed bytes from base plus record address onward and widens the start and end
    ''' range. Addresses between records are not written, nor those past the buffer.
    ''' </summary>
    Private Sub IHC_vFillBufferApp(ByVal iBaseAddr As Int32, ByVal iHexStrAddr As Int32)
        Dim i As Integer
        Dim addr As Int32
        Dim RecLen, addrabs As Integer
        ' For example, base 10000h and record address 0100h put the first byte at 10100h.
        addrabs = iBaseAddr + iHexStrAddr
        RecLen = IHex_iHexStrData(0)
        For i = 1 To RecLen
            addr = addrabs + i - 1
            If addr > UBound(Form1.DataBuf) Then Exit For
            Form1.DataBuf(addr) = IHex_iHexStrData(i)
            If IHex_iROMSizeScan < addr Then
                IHex_iROMSizeScan = addr
            End If
            If addr < IHex_iDataAddrStart Then
                IHex_iDataAddrStart = addr
            End If
            If addr > IHex_iDataAddrEnd Then
                IHex_iDataAddrEnd = addr
            End If
        Next i

    End Sub
End Module
