''' <summary>
''' Computes a table-driven, MSB-first 32-bit CRC in the same way as the 16-bit module, with every
''' width-dependent step at eight hex digits. The checksum call reads the initial value and rebuilds
''' the table, which pads the polynomial and final XOR boxes. It then feeds each byte from ptrStart
''' to ptrEnd, optionally reflects the result and applies the final XOR.
''' </summary>
Module Module_CRC32
    Private CRCSeedNor As UInt32
    Private CRCSeedActive As UInt32
    Private CRC32Poly As String = "04C11DB7"    'hexadecimal
    Private abCRC32Tab(256) As UInt32

    Private Sub CRC32_vLoadTableSeed()
        Dim i As Integer
        Dim j As Integer
        Dim crc As UInt32
        Dim str As String = ""
        Dim strbuf As String = ""
        If (Form1.txtboxCRCxxPoly.Text = "") Then
            Form1.txtboxCRCxxPoly.Text = "04C11DB7"
        End If

        str = "00000000" & UCase$(Trim$(Form1.txtboxFinalCRCxxXor.Text))
        ' Eight digits are kept from the right, so "1DB7" becomes "00001DB7".
        str = Right$(str, 8)
        Form1.txtboxFinalCRCxxXor.Text = str
        str = "00000000" & UCase$(Trim$(Form1.txtboxCRCxxPoly.Text))
        str = Right$(str, 8)
        Form1.txtboxCRCxxPoly.Text = str

        CRCSeedNor = Convert.ToUInt32(str, 16)
        Form1.txtboxCRCxxPoly.Text = UCase$(Trim$(Form1.txtboxCRCxxPoly.Text))
        CRCSeedActive = CRCSeedNor
        For i = 0 To 255
            ' For i of 80h or more, i << 24 is a negative Int32. Formatting it as eight hex digits
            ' and parsing it back yields the same bits as a UInt32 without an overflow error, so
            ' 80h gives 80000000h.
            str = (i << 24).ToString("X8")
            crc = Convert.ToUInt32(str, 16)
            For j = 0 To 7
                ' Tests bit 31; shifting a UInt32 left discards that bit, so no mask is needed
                ' before the XOR.
                If crc And &H80000000 Then
                    crc = crc << 1
                    crc = crc Xor CRCSeedActive
                Else
                    crc = crc << 1
                End If
            Next j
            abCRC32Tab(i) = crc
        Next i
    End Sub

    Public Sub CRC32_vDisplayCRC32Table()
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        ' Shows whatever table and polynomial the last load left, which are all zero before the
        ' first checksum call.
        Dim str As String = " /* ***** CRC32 table for Polynomial " & CRCSeedActive.ToString("X8") & "h  */" & vbCrLf
        Dim strbuf As String = ""

        For x = 0 To 255 Step 8
            strbuf = Space(1) + "/*" + x.ToString("X2") + "h:*/ "
            For y = 0 To 7
                z = x + y
                strbuf = strbuf + "0x" + Trim$(abCRC32Tab(z).ToString("X8")) & ", "
            Next
            str = str + strbuf + vbCrLf
        Next
        Form1.richtextboxCRCxxTable.Text = str
    End Sub

    Public Sub CRC32_vInit()
        CRC32_vLoadTableSeed()
    End Sub
    Public Function CRC32_vCalcChksums(ByRef buf() As Integer, ByVal ptrStart As Integer, ByVal ptrEnd As Integer) As UInt32
        Dim tmpScrc As UInt32
        Dim crcAB As UInt32
        Dim tmpABN As Int32
        Dim tmpsABN As Int32
        Dim i As Int32
        Dim idx As Int32
        Dim strInit As String
        Dim crcb As UInt32


        strInit = Form1.txtboxInitValue.Text
        strInit = UCase$(Trim$(strInit))
        strInit = "00000000" & strInit
        strInit = Right$(strInit, 8)
        Form1.txtboxInitValue.Text = strInit
        ' An empty box pads to 00000000, giving an initial value of 0.
        crcb = Convert.ToUInt32(strInit, 16)

        CRC32_vInit()

        For i = ptrStart To ptrEnd
            tmpsABN = buf(i)
            ' Elements equal to FFFFh are skipped and do not change the register.
            If tmpsABN <> &HFFFFUI Then
                If Form1.chkboxReverseDataIn.Checked = True Then
                    idx = CRC32_iReverseDatabit8(tmpsABN)
                Else
                    idx = tmpsABN
                End If
                ' The register's top byte XOR the input byte selects the table entry, which is
                ' XORed with the register shifted left by eight. For register 0 and byte 01h this
                ' gives entry 1, which equals the polynomial 04C11DB7h.
                tmpABN = crcb >> 24 Xor idx
                tmpABN = tmpABN And &HFFUI
                tmpScrc = crcb << 8
                crcAB = abCRC32Tab(tmpABN)
                crcb = tmpScrc Xor crcAB
            Else
                tmpsABN = &HFFFF
            End If
        Next i
        ' Reflection of all 32 bits comes before the final XOR.
        If Form1.chkboxRevCRCResultB4Xor.Checked = True Then
            crcb = CRC32_u32ReverseDatabit32(crcb)
        End If

        strInit = Form1.txtboxFinalCRCxxXor.Text
        crcb = crcb Xor Convert.ToUInt32(strInit, 16)
        CRC32_vCalcChksums = crcb

    End Function
    ''' <summary>
    ''' Mirrors all 32 bits, so 00000001h becomes 80000000h.
    ''' </summary>
    Private Function CRC32_u32ReverseDatabit32(ByVal u32Data As UInt32) As UInt32
        Dim i As Int32
        Dim u32Ret As UInt32 = CType(&H0, UInt32)
        Dim u32Tmp As UInt32
        Dim u32Bit As UInt32
        u32Tmp = Convert.ToUInt32("80000000", 16)
        u32Bit = CType(&H1, UInt32)

        For i = 1 To 32
            If (u32Data And u32Tmp) Then
                u32Ret = u32Ret Or u32Bit
            End If
            u32Tmp = u32Tmp >> 1
            u32Bit = u32Bit << 1
        Next i
        CRC32_u32ReverseDatabit32 = u32Ret
    End Function
    ''' <summary>
    ''' Mirrors the low eight bits, so 01h becomes 80h; higher bits are ignored.
    ''' </summary>
    Private Function CRC32_iReverseDatabit8(ByVal iData As Int32) As Int32
        Dim i As Int32
        Dim iRet As Int32 = &H0
        Dim tmps As Int32
        Dim bitb As Int32
        tmps = &H80
        bitb = &H1
        For i = 1 To 8
            If iData And tmps Then
                iRet = iRet Or bitb
            End If
            tmps = tmps >> 1
            bitb = bitb << 1
        Next i
        CRC32_iReverseDatabit8 = iRet
    End Function
End Module
