''' <summary>The jobs a user does in the window without a file: J1 to J6 and J10 to J13.</summary>
Public Class TypedJobTests

	<Fact>
	Public Sub J1_StartShowsGreetingAndExpiryNotice()
		' StartForm1 drops the My.Forms default instance, so this Form1 is new and its Form1_Load
		' has run, with no earlier test's text or settings left over.
		Dim f = StartForm1()
		Assert.Contains("Thank you for using", f.richtextboxCRCxxTable.Text)
		Assert.Contains("This Program has expired", f.richtextboxCRCxxTable.Text)
		Assert.False(f.btnGenCRC32Table.Enabled Or f.optInputFile.Enabled)      'the copy expired in 202512
	End Sub

	<Fact>
	Public Sub J2_WidthChoiceRelabelsAndResetsToPresetZero()
		Dim f = StartForm1()
		' The result box is filled first, so the empty fourth entry below shows that choosing a
		' width clears it.
		f.txtboxCRCxxResult.Text = "1234"
		f.optCRC16.Checked = True
		Assert.Equal("CRC-CCITT", f.btnSetCRCType0.Text)
		Assert.Equal("Common CRC-16 algorithms", f.groupCommonCRCOption.Text)
		Assert.Equal("CRC16 Hash:", f.lblCRCResultType.Text)
		Assert.Contains("CRC-16", f.btnGenCRC32Table.Text)
		Assert.Equal({"1021", "FFFF", "0000", ""}, {f.txtboxCRCxxPoly.Text, f.txtboxInitValue.Text, f.txtboxFinalCRCxxXor.Text, f.txtboxCRCxxResult.Text})
		f.optCRC32.Checked = True
		Assert.False(f.btnSetCRCType9.Visible)
		Assert.Contains("CRC-32", f.btnGenCRC32Table.Text)
		Assert.True(f.chkboxReverseDataIn.Checked)
	End Sub

	<Fact>
	Public Sub J3_PresetFillsAllParameters()
		Dim f = StartForm1()
		f.optCRC8.Checked = True
		f.btnSetCRCType2.PerformClick()     'DARC
		Assert.Equal({"39", "00", "00"}, {f.txtboxCRCxxPoly.Text, f.txtboxInitValue.Text, f.txtboxFinalCRCxxXor.Text})
		Assert.True(f.chkboxReverseDataIn.Checked And f.chkboxRevCRCResultB4Xor.Checked)
	End Sub

	<Fact>
	Public Sub J4_TableListsTheCurrentPolynomial()
		' The table button starts disabled (see J1), so BehindExpiryCheck must enable it before
		' PerformClick has any effect.
		Dim f = BehindExpiryCheck(StartForm1())
		f.optCRC16.Checked = True
		f.btnGenCRC32Table.PerformClick()
		' Splitting on both line ends and dropping empty entries makes the count depend only on
		' the text lines, not on blank lines or the line-end style.
		Dim lines = f.richtextboxCRCxxTable.Text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
		Assert.Contains("CRC16 table for Polynomial 1021h", lines(0))
		' The count is one heading plus 32 rows: 256 entries at 8 per row, so the last row starts
		' at entry 31 × 8 = 248, which is F8h.
		Assert.Equal(33, lines.Length)
		Assert.StartsWith(" /*00h:*/ 0x0000, 0x1021, 0x2042,", lines(1))
		Assert.StartsWith(" /*F8h:*/ 0x6E17,", lines(32))
	End Sub

	<Fact>
	Public Sub J5_AsciiInputGivesTheCheckValue()
		Dim f = StartForm1()
		f.optInputAscii.Checked = True
		f.txtboxCRCxxDataStream.Text = "123456789"
		f.btnCalc.PerformClick()
		' No width is chosen, so the start-up settings apply, and they give the CRC-32 check value
		' of "123456789".
		Assert.Equal("CBF43926", f.txtboxCRCxxResult.Text)
		f.txtboxCRCxxDataStream.Text = "abc"      'hashed as typed, not upper-cased
		f.btnCalc.PerformClick()
		Assert.Equal({"352441C2", "abc"}, {f.txtboxCRCxxResult.Text, f.txtboxCRCxxDataStream.Text})
	End Sub

	<Fact>
	Public Sub J6_HexPairsGiveTheCheckValueAndAnOddCountIsRefused()
		Dim f = StartForm1()
		f.optInputHex.Checked = True      'the box holds the mode's placeholder, which is not hex
		' The calculation opens a modal warning here, so it must run inside AnswerDialogs; a
		' direct PerformClick would wait for the box forever.
		Assert.StartsWith("Warning: Invalid hexadecimal digit pair "".."" found!", AnswerDialogs(AddressOf f.btnCalc.PerformClick))
		f.txtboxCRCxxDataStream.Text = "313233343536373839"
		' A direct call is only safe when no box opens; valid pairs must not raise one.
		f.btnCalc.PerformClick()
		Assert.Equal("CBF43926", f.txtboxCRCxxResult.Text)
		' Clearing the result first means an empty box after the odd-length attempt proves nothing
		' was calculated.
		f.txtboxCRCxxResult.Text = ""
		f.txtboxCRCxxDataStream.Text = "31323"
		Dim boxes = AnswerDialogs(AddressOf f.btnCalc.PerformClick)
		Assert.StartsWith("Warning: Odd number of characters found!", boxes)
		Assert.Equal("", f.txtboxCRCxxResult.Text)
	End Sub

	<Fact>
	Public Sub J10_EachTypedModeKeepsItsOwnTextAndFileEnablesTheOrderGroup()
		Dim f = BehindExpiryCheck(StartForm1())
		f.optInputAscii.Checked = True
		f.txtboxCRCxxDataStream.Text = "abc"
		f.optInputHex.Checked = True
		f.txtboxCRCxxDataStream.Text = "0A1B"
		f.optInputFile.Checked = True
		Assert.Equal("..COMPUTE Data in File...", f.txtboxCRCxxDataStream.Text)
		Assert.True(f.GroupCRCOrderSequence.Enabled)
		f.optInputAscii.Checked = True
		Assert.Equal("abc", f.txtboxCRCxxDataStream.Text)
		' The order group is enabled only while FILE input is chosen.
		Assert.False(f.GroupCRCOrderSequence.Enabled)
		f.optInputHex.Checked = True
		Assert.Equal("0A1B", f.txtboxCRCxxDataStream.Text)
	End Sub

	<Fact>
	Public Sub J11_ClearEmptiesTheOutputBox()
		Dim f = StartForm1()
		f.btnClearDisplay.PerformClick()
		Assert.Equal("", f.richtextboxCRCxxTable.Text)
	End Sub

	<Fact>
	Public Sub J12_AboutBoxShowsVersionAndExpiry()
		Dim f = StartForm1()
		Dim boxes = AnswerDialogs(AddressOf f.btnAbout.PerformClick)
		Assert.StartsWith("...About:", boxes)
		Assert.Contains("Version V2.0.1", boxes)
		Assert.Contains("expires end of December 2025", boxes)
	End Sub

	<Fact>
	Public Sub J13_CopyPutsTheOutputBoxOnTheClipboardOnEveryPress()
		Dim f = StartForm1()
		' A second press checks that the copy is repeated, not done only once.
		For press = 1 To 2
			f.btnCopyDisplay.PerformClick()
			Assert.Equal(f.richtextboxCRCxxTable.Text, Clipboard.GetText())
		Next
		f.btnClearDisplay.PerformClick()
		f.btnCopyDisplay.PerformClick()     'an empty box must not throw
	End Sub

End Class
