''' <summary>
''' Computes a table-driven 8-bit CRC over a buffer range, using the same Form1 controls and call
''' order as the 16-bit and 32-bit modules but with two-digit hex fields. Each checksum call
''' normalizes the initial value and rebuilds the table through CRC8_vInit, which pads the
''' polynomial and final XOR boxes. It then processes the bytes, optionally reflects the result and
''' XORs it.
''' </summary>
Module Module_CRC8
    Private CRCSeedNor As UInt32
    Private CRCSeedActive As UInt32
    Private abCRC8Tab(256) As UInt32
    Private Sub CRC8_vLoadTableSeed()
        Dim i As Integer
        Dim j As Integer
        Dim crc As UInt32
        Dim str As String = ""
        Dim strbuf As String = ""
        If (Form1.txtboxCRCxxPoly.Text = "") Then
            ' An empty polynomial box falls back to 07h.
            Form1.txtboxCRCxxPoly.Text = "07"
        End If
        str = "00" & UCase$(Trim$(Form1.txtboxFinalCRCxxXor.Text))
        str = Right$(str, 2)
        Form1.txtboxFinalCRCxxXor.Text = str
        str = "00" & UCase$(Trim$(Form1.txtboxCRCxxPoly.Text))
        ' Only the last two hex digits are kept, so "107" becomes "07".
        str = Right$(str, 2)
        Form1.txtboxCRCxxPoly.Text = str

        CRCSeedNor = Convert.ToUInt32(str, 16)
        Form1.txtboxCRCxxPoly.Text = UCase$(Trim$(Form1.txtboxCRCxxPoly.Text))
        CRCSeedActive = CRCSeedNor
        For i = 0 To 255
            ' With an 8-bit register the byte itself fills the whole register, so no pre-shift is
            ' needed.
            crc = CType(i, UInt32)
            For j = 0 To 7
                If crc And &H80UI Then
                    ' Masking keeps the entry within eight bits; the else branch needs no mask
                    ' because bit 7 is clear there.
                    crc = crc << 1 And &HFFUI
                    crc = crc Xor CRCSeedActive
                Else
                    crc = crc << 1
                End If
            Next j
            abCRC8Tab(i) = crc
        Next i
    End Sub

    Public Sub CRC8_vDisplayCRC8Table()
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        ' Uses the module fields as last loaded, so it shows zeros before any checksum call.
        Dim str As String = " /* ***** CRC8 table for Polynomial " & CRCSeedActive.ToString("X2") & "h  */ " & vbCrLf
        Dim strbuf As String = ""

        For x = 0 To 255 Step 8
            strbuf = Space(1) + "/*" + x.ToString("X2") + "h:*/ "
            For y = 0 To 7
                z = x + y
                strbuf = strbuf + "0x" + Trim$(abCRC8Tab(z).ToString("X2")) & ", "
            Next
            str = str + strbuf + vbCrLf
        Next
        Form1.richtextboxCRCxxTable.Text = str
    End Sub

    Public Sub CRC8_vInit()
        CRC8_vLoadTableSeed()
    End Sub

    Public Function CRC8_vCalcChksums(ByRef buf() As Integer, ByVal ptrStart As Integer, ByVal ptrEnd As Integer) As UInt32
        Dim i As Int32
        Dim idx As Int32
        Dim crc As Int32
        Dim tmps, tmpscrc As Int32
        Dim tmpu32 As UInt32
        Dim strInit As String
        Dim iInit As Int32

        strInit = Form1.txtboxInitValue.Text
        strInit = UCase$(Trim$(strInit))
        strInit = "00" & strInit
        strInit = Right$(strInit, 2)
        Form1.txtboxInitValue.Text = strInit
        ' An empty box pads to "00", an initial value of 0.
        iInit = CType(Convert.ToUInt32(strInit, 16), Int32)

        CRC8_vInit()

        For i = ptrStart To ptrEnd
            ' Elements equal to FFFFh are skipped.
            If buf(i) <> &HFFFFUI Then
                If Form1.chkboxReverseDataIn.Checked = True Then
                    idx = CRC8_iReverseDatabit8(buf(i))
                Else
                    idx = buf(i)
                End If
                ' The register XOR the input byte indexes the table. The old register shifted up
                ' by eight is cleared again by the mask, so each step reduces to a lookup. With
                ' register 0, byte 01h and polynomial 07h, the register becomes 07h.
                tmps = iInit Xor idx
                tmps = tmps And &HFFI
                tmpscrc = (iInit And &HFFI)
                crc = CType(abCRC8Tab(tmps), Int32)
                iInit = (tmpscrc << 8) Xor crc
                iInit = iInit And &HFFUI
            End If
        Next i
        ' Reflection comes before the final XOR.
        If Form1.chkboxRevCRCResultB4Xor.Checked = True Then
            iInit = CType(CRC8_u32ReverseDatabit8(CType(iInit, UInt32)), Int32)
        End If

        strInit = Form1.txtboxFinalCRCxxXor.Text
        iInit = iInit Xor Convert.ToUInt32(strInit, 16)
        tmpu32 = CType(iInit, UInt32)
        CRC8_vCalcChksums = tmpu32
    End Function

    ''' <summary>
    ''' Reverses all 32 bits and keeps the top byte, which is the low eight bits mirrored: 01h gives
    ''' 80h.
    ''' </summary>
    Private Function CRC8_u32ReverseDatabit8(ByVal u32Data As UInt32) As UInt32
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
        CRC8_u32ReverseDatabit8 = u32Ret >> 24
    End Function
    ''' <summary>
    ''' Mirrors the low eight bits of each input byte in the same way.
    ''' </summary>
    Private Function CRC8_iReverseDatabit8(ByVal iData As Int32) As Int32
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
        CRC8_iReverseDatabit8 = iRet
    End Function
End Module
