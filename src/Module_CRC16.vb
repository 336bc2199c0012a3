''' <summary>
''' Computes a table-driven, MSB-first 16-bit CRC over a range of an integer buffer, taking the
''' polynomial, initial value, final XOR and two reflection options from Form1 controls. Each
''' checksum call rebuilds the table through CRC16_vInit, which also normalizes the polynomial and
''' final XOR boxes that are read later. The display routine only formats the last table built.
''' </summary>
Module Module_CRC16
    Private CRCSeedNor As UInt32
    Private CRCSeedActive As UInt32
    ''' <summary>
    ''' Upper bound 256 gives 257 slots; only 0 to 255 are filled and read.
    ''' </summary>
    Private abCRC16Tab(256) As UInt32
    Private Sub CRC16_vLoadTableSeed()
        Dim i As Integer
        Dim j As Integer
        Dim crc As UInt32
        Dim str As String = ""
        Dim strbuf As String = ""
        If (Form1.txtboxCRCxxPoly.Text = "") Then
            Form1.txtboxCRCxxPoly.Text = "1021"
        End If
        str = "0000" & UCase$(Trim$(Form1.txtboxFinalCRCxxXor.Text))
        ' Padding and then keeping the right four digits gives exactly four hex digits: "21"
        ' becomes "0021", and "12345" becomes "2345".
        str = Right$(str, 4)
        Form1.txtboxFinalCRCxxXor.Text = str
        str = "0000" & UCase$(Trim$(Form1.txtboxCRCxxPoly.Text))
        str = Right$(str, 4)
        Form1.txtboxCRCxxPoly.Text = str

        CRCSeedNor = Convert.ToUInt32(str, 16)
        Form1.txtboxCRCxxPoly.Text = UCase$(Trim$(Form1.txtboxCRCxxPoly.Text))
        CRCSeedActive = CRCSeedNor
        For i = 0 To 255
            ' Entry i is the CRC of byte i alone, placed in the register's top byte and shifted
            ' out over eight rounds.
            crc = CType((i) << 8, UInt32)
            For j = 0 To 7
                If crc And &H8000UI Then
                    crc = crc << 1 And &HFFFFUI
                    crc = crc Xor CRCSeedActive
                Else
                    crc = crc << 1
                End If
            Next j
            abCRC16Tab(i) = crc
        Next i
    End Sub

    Public Sub CRC16_vDisplayCRC16Table()
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        ' Before any checksum call this shows polynomial 0000h and an all-zero table.
        Dim str As String = " /* ***** CRC16 table for Polynomial " & CRCSeedActive.ToString("X4") & "h  */" & vbCrLf
        Dim strbuf As String = ""

        For x = 0 To 255 Step 8
            strbuf = Space(1) + "/*" + x.ToString("X2") + "h:*/ "
            For y = 0 To 7
                z = x + y
                strbuf = strbuf + "0x" + Trim$(abCRC16Tab(z).ToString("X4")) & ", "
            Next
            str = str + strbuf + vbCrLf
        Next
        Form1.richtextboxCRCxxTable.Text = str
    End Sub

    Public Sub CRC16_vInit()
        CRC16_vLoadTableSeed()
    End Sub

    Public Function CRC16_vCalcChksums(ByRef buf() As Integer, ByVal ptrStart As Integer, ByVal ptrEnd As Integer) As UInt32
        Dim i As Int32
        Dim idx As Int32
        Dim crc As Int32
        Dim tmps, tmpscrc As Int32
        Dim tmpu32 As UInt32
        Dim strInit As String
        Dim iInit As Int32


        strInit = Form1.txtboxInitValue.Text
        strInit = UCase$(Trim$(strInit))
        strInit = "0000" & strInit
        strInit = Right$(strInit, 4)
        Form1.txtboxInitValue.Text = strInit
        iInit = CType(Convert.ToUInt32(strInit, 16), Int32)

        ' Rebuilding here also pads the final XOR box, which is parsed after the loop.
        CRC16_vInit()

        For i = ptrStart To ptrEnd
            ' Elements equal to FFFFh are skipped and leave the register unchanged.
            If buf(i) <> &HFFFFUI Then
                If Form1.chkboxReverseDataIn.Checked = True Then
                    idx = CRC16_iReverseDatabit8(buf(i))
                Else
                    idx = buf(i)
                End If
                ' The top register byte XOR the input byte picks the table entry, which is XORed
                ' with the low byte moved up. From register 0, byte 01h yields entry 1, which is
                ' 1021h for the default polynomial.
                tmps = (iInit >> 8 Xor idx)
                tmps = tmps And &HFFI
                tmpscrc = (iInit << 8) And &HFFFFUI
                crc = CType(abCRC16Tab(tmps), Int32)
                iInit = tmpscrc Xor crc
                iInit = iInit And &HFFFFUI
            End If
        Next i
        ' Reflection happens before the final XOR.
        If Form1.chkboxRevCRCResultB4Xor.Checked = True Then
            iInit = CType(CRC16_u32ReverseDatabit16(CType(iInit, UInt32)), Int32)
        End If

        strInit = Form1.txtboxFinalCRCxxXor.Text
        iInit = iInit Xor Convert.ToUInt32(strInit, 16)
        tmpu32 = CType(iInit, UInt32)
        CRC16_vCalcChksums = tmpu32

    End Function

    ''' <summary>
    ''' Reverses all 32 bits, then keeps the upper half, which is the low 16 bits mirrored: 0001h
    ''' gives 8000h.
    ''' </summary>
    Private Function CRC16_u32ReverseDatabit16(ByVal u32Data As UInt32) As UInt32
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
        CRC16_u32ReverseDatabit16 = u32Ret >> 16
    End Function
    Private Function CRC16_iReverseDatabit8(ByVal iData As Int32) As Int32
        Dim i As Int32
        Dim iRet As Int32 = &H0
        Dim tmps As Int32
        Dim bitb As Int32
        tmps = &H80
        bitb = &H1
        ' Mirrors the low eight bits, so 01h becomes 80h and C0h becomes 03h.
        For i = 1 To 8
            If iData And tmps Then
                iRet = iRet Or bitb
            End If
            tmps = tmps >> 1
            bitb = bitb << 1
        Next i
        CRC16_iReverseDatabit8 = iRet
    End Function
End Module
