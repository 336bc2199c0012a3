''' <summary>
''' J7 to J9 and J14: FILE input, Calculate, and the file picked in the program's own file dialog.
''' The files hold the bytes of "123456789", whose CRC-32 is CBF43926.
''' </summary>
Public Class FileJobTests

	Private Const Header = "S0080000435243D6D079"         'header "CRC" and GB2312 bytes D6 D0
	Private Const EndRecord = "S9030000FC"

	Private Function CalculateFile(ByVal f As Form1, ByVal path As String) As String
		f.optInputFile.Checked = True
		Return AnswerDialogs(AddressOf f.btnCalc.PerformClick, path)
	End Function

	<Fact>
	Public Sub J7_S19InFileOrder()
		Dim f = BehindExpiryCheck(StartForm1())
		f.optDataSeqInputFile.Checked = True
		' "6789" follows "12345" in the file at an address far beyond the buffer, which file order ignores.
		Dim boxes = CalculateFile(f, WriteDataFile(".s19", Header, "S10800003132333435F8", "S3092000000036373839F8", EndRecord))
		Assert.Equal("", boxes)
		Dim shown = f.richtextboxCRCxxTable.Text
		Assert.Contains("S19 Header: CRC中", shown)
		Assert.Contains("S19 Start: 0000", shown)
		Assert.Contains("Length: 000009h", shown)
		Assert.Contains("CRC32 Hash: CBF43926h", shown)
		Assert.Equal("", CalculateFile(f, WriteDataFile(".s19", Header, EndRecord)))     'no data records
		Assert.DoesNotContain("Hash", f.richtextboxCRCxxTable.Text)
	End Sub

	<Fact>
	Public Sub J8_S19InMemoryOrderPlacesRecordsByAddress()
		Dim f = BehindExpiryCheck(StartForm1())
		f.optDataSeqMemory.Checked = True
		' "6789" at 0005 comes before "12345" at 0000 in the file.
		Dim boxes = CalculateFile(f, WriteDataFile(".S19", Header, "S10700053637383915", "S10800003132333435F8", EndRecord))
		Assert.Equal("", boxes)
		Dim shown = f.richtextboxCRCxxTable.Text
		Assert.Contains("Data start: 000000h", shown)
		Assert.Contains("Data End: 000008h", shown)
		Assert.Contains("CRC32 Hash: CBF43926h", shown)
	End Sub

	<Fact>
	Public Sub J8_BadS19ChecksumStopsTheLoad()
		Dim f = BehindExpiryCheck(StartForm1())
		f.optDataSeqMemory.Checked = True
		Dim boxes = CalculateFile(f, WriteDataFile(".s19", Header, "S10700053637383916", "S10800003132333435F8", EndRecord))
		Assert.Contains("Error: S1070005", boxes)
		Assert.Contains("Incorrect Checksums found", boxes)
		Assert.Contains("Warning: Error found in :", boxes)
		Assert.DoesNotContain("Data start", f.richtextboxCRCxxTable.Text)
		Assert.DoesNotContain("Hash", f.richtextboxCRCxxTable.Text)
	End Sub

	<Fact>
	Public Sub J9_IntelHexSkipsABadRecordAndLoadsTheRest()
		Dim f = BehindExpiryCheck(StartForm1())
		' The start linear address record (type 05) carries no data.
		Dim boxes = CalculateFile(f, WriteDataFile(".hex", ":050000003132333435FC", ":0200100041426C", ":040005003637383919", ":0400000500000000F7", ":00000001FF"))
		Assert.Contains("Error encountered in line address " & vbCrLf & ":0200100041426C", boxes)
		Dim shown = f.richtextboxCRCxxTable.Text
		Assert.Contains("*** Note: CRC Calculation for Intel Hex", shown)
		Assert.Contains("Data start: 000000h", shown)
		Assert.Contains("Data End: 000008h", shown)
		Assert.Contains("CRC32 Hash: CBF43926h", shown)
		' A 100-byte record from FFFFC0h: the bytes past the buffer's last address 1000000h are dropped.
		Assert.Equal("", CalculateFile(f, WriteDataFile(".hex", ":0200000400FFFB", ":64FFC000" & New String("0"c, 200) & "DD", ":00000001FF")))
		Assert.Contains("Data End: 1000000h", f.richtextboxCRCxxTable.Text)
	End Sub

	<Fact>
	Public Sub J14_FolderOfTheLastFileIsSavedOnCloseAndReadAtTheNextStart()
		Dim startFolder = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
		ChDir(startFolder)
		Dim f = BehindExpiryCheck(StartForm1())
		Dim path = WriteDataFile(".s19", Header, "S10C000031323334353637383916", EndRecord)
		CalculateFile(f, path)
		CalculateFile(f, path)     'its ChDir moves the current folder to the first file's folder
		f.Close()
		Assert.Equal("S19Folder=" & IO.Path.GetDirectoryName(path) & vbCrLf, File.ReadAllText(f.CRCxxDataFile))
		ChDir(startFolder)      'the next start begins in the same folder
		Assert.Equal(IO.Path.GetDirectoryName(path), StartForm1().S19Folder)
	End Sub

	<Fact>
	Public Sub OtherExtensionIsRefused()
		Dim f = BehindExpiryCheck(StartForm1())
		Dim boxes = CalculateFile(f, WriteDataFile(".txt", "S10C000031323334353637383916"))
		Assert.Contains("Incorrect file extension found !!", boxes)
		Assert.DoesNotContain("S19 File", f.richtextboxCRCxxTable.Text)
		Assert.DoesNotContain("Hash", f.richtextboxCRCxxTable.Text)
	End Sub

End Class
