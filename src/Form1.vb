' Computes CRC-8, CRC-16 and CRC-32 checksums of data typed as ASCII text, typed as hex digit
' pairs, or read from S19 or Intel Hex files, and shows results and tables in a rich text box.
' Each calculation path fills the shared DataBuf, sets the inclusive range BufAddrLo..BufAddrHi,
' and passes both to the checksum routine for the selected width. Preset buttons write the init
' value, final XOR, polynomial and reflection flags into the form, then call that width's init
' routine. The width radio buttons relabel the presets and apply preset 0. On load the form reads
' the last data-file folder from a settings file and runs a date check that decides whether file
' input and table generation are enabled; on close it writes the folder back.
Option Explicit On

Imports System.IO

Public Class Form1

	''' <summary>
	''' Code page number passed to Encoding.GetEncoding in ConvertAsciiToUnicodeGB2312.
	''' </summary>
	Const UnicodeCodePageGB2312 = 936     'Chinese simplified

	''' <summary>
	''' One Integer per data byte, 16777217 cells (indices 0 to 16777216). Typed input fills it from
	''' index 1. File loads first reset it to 65535 through Form1_vClearDataBuffer.
	''' </summary>
	Public DataBuf(0 To 16777216) As Integer       'Array to store data common for all modules, Rev 1.10
	''' <summary>
	''' Inclusive start of the checksummed range in DataBuf. Typed input always sets it to 1, and a
	''' file load presets it to 1 before loading.
	''' </summary>
	Public BufAddrLo As Integer
	''' <summary>
	''' Inclusive end of the range. A value below BufAddrLo marks an empty range, which the
	''' calculate routines test after a file load.
	''' </summary>
	Public BufAddrHi As Integer

	'
	'****** System common definitions *****
	'
	Public CRCFileFolder As String
	''' <summary>
	''' Full path of the settings file. Form1_Load sets it and Form1_FormClosedSave writes to it.
	''' </summary>
	Public CRCxxDataFile As String

	Public Form1_sAscHexFolder As String
	''' <summary>
	''' Folder the file dialog starts from. Loaded from the settings file, updated to the chosen
	''' file's folder, and saved on close.
	''' </summary>
	Public S19Folder As String        'Rev 2.0.1 
	''' <summary>
	''' These four dialog fields are set by Form1_vLoadAscHexFile just before it calls
	''' mFA_sGetFileName, which copies them onto the dialog.
	''' </summary>
	Public mFA_sDialogTitle As String
	Public mFA_sDialogFilter As String
	Public mFA_sDialogDefaultExt As String
	Public mFA_sDialogDefaultFileName As String

	''' <summary>
	''' Full path returned by the dialog. Form1_sFN_Load holds only the file name, used for display.
	''' </summary>
	Public Form1_sFN_Read As String
	Public Form1_sFN_Load As String
	Public Form1_sWorkDir As String

	''' <summary>
	''' Last text typed in ASCII mode. It is saved when that mode is left and restored when it is
	''' chosen again; it starts as a placeholder.
	''' </summary>
	Private txtboxCRC32DataStream_AsciiOldData As String = ".. Data in Ascii characters.."
	''' <summary>
	''' Same as above for hex mode.
	''' </summary>
	Private txtboxCRC32DataStream_HexOldData As String = ".. Data in Hexadecimal digit pairs.."

	''' <summary>
	''' Calls the init routine and then the table display routine for the selected width. CRC-32 is
	''' the fallback when neither CRC-8 nor CRC-16 is checked.
	''' </summary>
	Private Sub btnGenCRC32Table_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenCRC32Table.Click

		If optCRC8.Checked Then
			CRC8_vInit()
			CRC8_vDisplayCRC8Table()
		ElseIf optCRC16.Checked Then
			CRC16_vInit()
			CRC16_vDisplayCRC16Table()
		Else       'CRC32
			CRC32_vInit()
			CRC32_vDisplayCRC32Table()
		End If

	End Sub

	''' <summary>
	''' Dispatches on the width radio buttons. CRC-32 is the Else branch, so it runs whenever the
	''' other two are unchecked.
	''' </summary>
	Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
		If optCRC8.Checked Then
			btnCalc_CRC8()
		ElseIf optCRC16.Checked Then
			btnCalc_CRC16()
		Else       'CRC-32
			btnCalc_CRC32()
		End If

	End Sub

	''' <summary>
	''' Builds the byte range from the selected input mode, then computes and shows a CRC-8. In hex
	''' mode, "0a1b" is upper-cased to "0A1B" and split into pairs "0A" and "1B". That gives
	''' DataBuf(1)=10, DataBuf(2)=27 and the range 1..2.
	''' </summary>
	Private Sub btnCalc_CRC8()
		Dim StrIn As String
		Dim StrTemp2 As String
		Dim K As Integer
		Dim StrLen As Integer
		Dim Digit As Integer
		Dim HexValue As Integer
		Dim ChkSum As UInt32

		' DoEvents lets the cleared window and the progress line paint before the file dialog and
		' the load block the UI thread.
		If optInputFile.Checked Then         'Rev 1.22, clear window in case of input from data file
			richtextboxCRCxxTable.Clear()   'Rev 1.22, Rev 2.0.1 
			Application.DoEvents()
			DisplayStr("... Loading the S19 file data in progress")
			Application.DoEvents()
		End If
		' Trim is written back to the box; UCase only for hex and file input, so typed ASCII "ab" is
		' hashed as "ab" (bytes 61h, 62h).
		txtboxCRCxxDataStream.Text = If(optInputAscii.Checked, Trim(txtboxCRCxxDataStream.Text), UCase(Trim(txtboxCRCxxDataStream.Text)))
		StrIn = txtboxCRCxxDataStream.Text
		StrLen = Len(StrIn)
		If optInputHex.Checked Then      'input data format is hex digit pairs
			' Length is checked before any conversion so every Mid(K, 2) below gets a full pair. A
			' pair that is not two hex digits is refused before Convert.ToInt32 could throw.
			If (StrLen And 1) = 1 Then 'Odd number of characters found!  Error !
				StrTemp2 = "Odd number of characters found!" & vbCrLf & vbCrLf _
					& "Hexadecimal number needs to be in 2 characters" & vbCrLf & vbCrLf & vbCrLf
				StrTemp2 = StrTemp2 & "Operation aborted!"
				MsgBox(StrTemp2, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Warning")
				Return
			End If
			Digit = 0
			' Digit counts stored bytes, so it ends at StrLen/2 and becomes BufAddrHi.
			For K = 1 To StrLen Step 2     'load data byte string
				StrTemp2 = Mid(StrIn, K, 2)
				If Not StrTemp2 Like "[0-9A-F][0-9A-F]" Then
					MsgBox("Invalid hexadecimal digit pair """ & StrTemp2 & """ found!" & vbCrLf & vbCrLf & "Operation aborted!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Warning")
					Return
				End If
				HexValue = Convert.ToInt32(StrTemp2, 16)
				Digit = Digit + 1
				DataBuf(Digit) = HexValue
			Next K
			BufAddrLo = 1
			BufAddrHi = Digit

		ElseIf optInputAscii.Checked Then      'Rev 1.27
			' Each character's Asc code goes into DataBuf(K), so the range is 1..StrLen.
			For K = 1 To StrLen
				StrTemp2 = Mid(StrIn, K, 1)
				HexValue = Asc(StrTemp2)
				DataBuf(K) = HexValue
			Next K
			BufAddrLo = 1
			BufAddrHi = StrLen

		ElseIf optInputFile.Checked Then    'Rev 1.27
			' The file loader sets BufAddrLo and BufAddrHi itself. A cancel or a wrong extension
			' leaves 1 and 0, which the next line turns into an early return.
			richtextboxCRCxxTable.Clear()   'Rev 1.22
			Form1_vLoadAscHexFile()
			If BufAddrHi < BufAddrLo Then Return       'no data loaded
		End If
		' The checksum covers DataBuf(BufAddrLo..BufAddrHi). If the file dialog is cancelled, the
		' extension is rejected or the load stops or finds no data, the loader leaves the empty
		' range it set and no checksum is shown. Empty typed input gives BufAddrHi 0, below
		' BufAddrLo 1, and is still hashed.
		ChkSum = CRC8_vCalcChksums(DataBuf, BufAddrLo, BufAddrHi)
		' X2 pads to two hex digits, matching the 8-bit width. The same value is also echoed to
		' the table window for file input.
		txtboxCRCxxResult.Text = ChkSum.ToString("X2")
		If optInputFile.Checked Then
			StrIn = "CRC8 Hash: " & ChkSum.ToString("X2") & "h"
			DisplayStr(StrIn)
		End If
	End Sub

	''' <summary>
	''' Same steps as btnCalc_CRC8, including the input validation and the empty-range return. Only
	''' the checksum routine and the four-digit X4 output differ.
	''' </summary>
	Private Sub btnCalc_CRC16()
		Dim StrIn As String
		Dim StrTemp2 As String
		Dim K As Integer
		Dim StrLen As Integer
		Dim Digit As Integer
		Dim HexValue As Integer
		Dim ChkSum As UInt32

		If optInputFile.Checked Then         'Rev 1.22, clear window in case of input from data file
			richtextboxCRCxxTable.Clear()   'Rev 1.22, Rev 2.0.1 
			Application.DoEvents()
			DisplayStr("... Loading the S19 file data in progress")
			Application.DoEvents()
		End If
		' ASCII text keeps its case; hex and file input are upper-cased so lowercase hex digits
		' pass the Like pattern.
		txtboxCRCxxDataStream.Text = If(optInputAscii.Checked, Trim(txtboxCRCxxDataStream.Text), UCase(Trim(txtboxCRCxxDataStream.Text)))
		StrIn = txtboxCRCxxDataStream.Text
		StrLen = Len(StrIn)
		If optInputHex.Checked Then      'input data format is hex digit pairs
			If (StrLen And 1) = 1 Then 'Odd number of characters found!  Error !
				StrTemp2 = "Odd number of characters found!" & vbCrLf & vbCrLf _
					& "Hexadecimal number needs to be in 2 characters" & vbCrLf & vbCrLf & vbCrLf
				StrTemp2 = StrTemp2 & "Operation aborted!"
				MsgBox(StrTemp2, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Warning")
				Return
			End If
			Digit = 0
			' Each pair must match "[0-9A-F][0-9A-F]" before Convert.ToInt32, and the odd-length
			' check above guarantees every Mid call returns two characters.
			For K = 1 To StrLen Step 2     'load data byte string
				StrTemp2 = Mid(StrIn, K, 2)
				If Not StrTemp2 Like "[0-9A-F][0-9A-F]" Then
					MsgBox("Invalid hexadecimal digit pair """ & StrTemp2 & """ found!" & vbCrLf & vbCrLf & "Operation aborted!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Warning")
					Return
				End If
				HexValue = Convert.ToInt32(StrTemp2, 16)
				Digit = Digit + 1
				DataBuf(Digit) = HexValue
			Next K
			BufAddrLo = 1
			BufAddrHi = Digit
		ElseIf optInputAscii.Checked Then      'Rev 1.27
			For K = 1 To StrLen
				StrTemp2 = Mid(StrIn, K, 1)
				HexValue = Asc(StrTemp2)
				DataBuf(K) = HexValue
			Next K
			BufAddrLo = 1
			BufAddrHi = StrLen

		ElseIf optInputFile.Checked Then    'Rev 1.27
			richtextboxCRCxxTable.Clear()   'Rev 1.22
			Form1_vLoadAscHexFile()
			If BufAddrHi < BufAddrLo Then Return       'no data loaded
		End If

		' Hashes DataBuf(BufAddrLo..BufAddrHi). For typed input the range always starts at 1.
		ChkSum = CRC16_vCalcChksums(DataBuf, BufAddrLo, BufAddrHi)
		txtboxCRCxxResult.Text = ChkSum.ToString("X4")
		If optInputFile.Checked Then
			StrIn = "CRC16 Hash: " & ChkSum.ToString("X4") & "h"
			DisplayStr(StrIn)
		End If
	End Sub

	''' <summary>
	''' Same steps as btnCalc_CRC8, with the CRC-32 routine and eight-digit X8 output.
	''' </summary>
	Private Sub btnCalc_CRC32()
		Dim StrIn As String
		Dim StrTemp2 As String
		Dim K As Integer
		Dim StrLen As Integer
		Dim Digit As Integer
		Dim HexValue As Integer
		Dim ChkSum As UInt32

		If optInputFile.Checked Then         'Rev 1.22, clear window in case of input from data file
			richtextboxCRCxxTable.Clear()    'Rev 1.22
			Application.DoEvents()
			DisplayStr("... Loading the S19 file data in progress")
			Application.DoEvents()
		End If
		txtboxCRCxxDataStream.Text = If(optInputAscii.Checked, Trim(txtboxCRCxxDataStream.Text), UCase(Trim(txtboxCRCxxDataStream.Text)))
		StrIn = txtboxCRCxxDataStream.Text
		StrLen = Len(StrIn)
		If optInputHex.Checked Then      'input data format is hex digit pairs
			If (StrLen And 1) = 1 Then 'Odd number of characters found!  Error !
				StrTemp2 = "Odd number of characters found!" & vbCrLf & vbCrLf _
					& "Hexadecimal number needs to be in 2 characters" & vbCrLf & vbCrLf & vbCrLf
				StrTemp2 = StrTemp2 & "Operation aborted!"
				MsgBox(StrTemp2, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Warning")
				Return
			End If
			Digit = 0
			For K = 1 To StrLen Step 2     'load data byte string
				StrTemp2 = Mid(StrIn, K, 2)
				If Not StrTemp2 Like "[0-9A-F][0-9A-F]" Then
					MsgBox("Invalid hexadecimal digit pair """ & StrTemp2 & """ found!" & vbCrLf & vbCrLf & "Operation aborted!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Warning")
					Return
				End If
				HexValue = Convert.ToInt32(StrTemp2, 16)
				Digit = Digit + 1
				DataBuf(Digit) = HexValue
			Next K
			BufAddrLo = 1
			BufAddrHi = Digit
		ElseIf optInputAscii.Checked Then      'Rev 1.27
			For K = 1 To StrLen
				StrTemp2 = Mid(StrIn, K, 1)
				HexValue = Asc(StrTemp2)
				DataBuf(K) = HexValue
			Next K
			BufAddrLo = 1
			BufAddrHi = StrLen

		ElseIf optInputFile.Checked Then    'Rev 1.27
			richtextboxCRCxxTable.Clear()   'Rev 1.22
			Form1_vLoadAscHexFile()
			If BufAddrHi < BufAddrLo Then Return       'no data loaded
		End If

		' The result is held in a UInt32, so X8 shows the full 32 bits with leading zeros.
		ChkSum = CRC32_vCalcChksums(DataBuf, BufAddrLo, BufAddrHi)
		txtboxCRCxxResult.Text = ChkSum.ToString("X8")
		If optInputFile.Checked Then
			StrIn = "CRC32 Hash: " & ChkSum.ToString("X8") & "h"
			DisplayStr(StrIn)
		End If
	End Sub

	''' <summary>
	''' Runs the CRC-32 init first, then the date check. In the enabled case that check selects file
	''' input, which fires optInputFile_CheckedChanged before the welcome text is shown.
	''' </summary>
	Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim StrTemp As String
		Dim StrTemp1 As String
		Dim StrTemp2 As String
		Dim StrR As StreamReader


		CRC32_vInit()
		richtextboxCRCxxTable.Clear()  'Clear table window, Rev 2.0.1 
		'
		Form1_vCheckExpiryDate()
		'
		StrTemp = "Thank you for using OBRETIX CRC Calculator" & vbCrLf
		StrTemp = StrTemp & "---------------------------------------------------------" & vbCrLf
		StrTemp = StrTemp & "Please select one of the following input type:" & vbCrLf
		StrTemp = StrTemp & "   Type 1 > ASCII: Ascii character string" & vbCrLf
		StrTemp = StrTemp & "   Type 2 > HEX: String of 2 hexadecimal digits" & vbCrLf
		StrTemp = StrTemp & "   Type 3 > FILE: Data in S19 or Intel Hex formatted file"    ' Rev 2.0.1
		DisplayStr(StrTemp)
		'
		'Check CRC file folder exist, create new folder if not, then load CRC program file if exist
		'
		CRCFileFolder = "C:\ProgramData\OBRETIX\CRC Calculator"
		' Dir with vbDirectory returns an empty string when the folder is missing, so it is
		' created on first run.
		If Dir(CRCFileFolder, vbDirectory) = "" Then
			MkDir(CRCFileFolder)
		End If
		' Get scripts, data file and file house keeping info
		S19Folder = CurDir()      'Rev 1.0
		' Taken as a full path here, so the ChDir of a file load does not move it before the save.
		CRCxxDataFile = System.IO.Path.GetFullPath(CRCFileFolder & "\CRCxxCalculator.dat")
		If System.IO.File.Exists(CRCxxDataFile) = True Then
			StrR = New StreamReader(CRCxxDataFile)
			' Each line is read as key=value with quotes removed and both sides trimmed. Only the
			' S19Folder key is acted on; other keys are ignored.
			Do Until StrR.EndOfStream
				StrTemp = StrR.ReadLine()
				StrTemp = StrTemp.Replace("""", "")
				StrTemp1 = StrTemp.Split("=")(0).Trim
				StrTemp2 = StrTemp.Split("=")(1).Trim
				Select Case StrTemp1
					Case "S19Folder"
						S19Folder = StrTemp2      'Rev 1.0

				End Select
			Loop
			StrR.Close()
		End If
	End Sub
	''' <summary>
	''' Builds a yyyymm number from today's date and compares it with the fixed limit in ExpDate.
	''' The month is padded by prefixing "00" and keeping two characters, so month 3 becomes "003"
	''' and then "03". Within the limit, table generation and file input are enabled and file input
	''' is selected. Past it, only a notice is printed and those controls are not enabled here.
	''' </summary>
	Private Sub Form1_vCheckExpiryDate()
		Dim ExpDate As Integer
		Dim StrIn2 As String
		Dim StrIn3 As String
		Dim today As Date = Date.Now
		Dim IssueDate As Integer

		ExpDate = 202512
		StrIn2 = Convert.ToString(today.Year).Trim
		StrIn3 = Convert.ToString(today.Month).Trim
		StrIn3 = "00" & StrIn3
		StrIn3 = Microsoft.VisualBasic.Right(StrIn3, 2)      ' Month is 2 digits in length
		IssueDate = Convert.ToInt32(StrIn2 & StrIn3)
		If IssueDate > ExpDate Then
			StrIn2 = "" & vbCrLf
			StrIn2 = StrIn2 & "....This Program has expired and operation will be limited." & vbCrLf
			StrIn2 = StrIn2 & "    Please contact us at Solnolor: info@crc-tools.example for new version ! " & vbCrLf
			DisplayStr(StrIn2)           ' Rev 2.0.1
		Else
			btnGenCRC32Table.Enabled = True
			optInputFile.Enabled = True         'Rev 1.22
			optInputFile.Checked = True
		End If
	End Sub

	Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Form1_FormClosedSave()

	End Sub

	''' <summary>
	''' FileMode.Create replaces any earlier settings file, so the file always holds just the single
	''' S19Folder line. Closing the writer flushes it and closes the stream underneath.
	''' </summary>
	Private Sub Form1_FormClosedSave()
		Dim StrOutput As String
		Dim aFilestrm As New FileStream(CRCxxDataFile, FileMode.Create)
		Dim StrW As New StreamWriter(aFilestrm)


		StrOutput = "S19Folder=" & S19Folder
		StrW.Write(StrOutput & vbCrLf)      'Rev 1.0

		StrW.Close()

	End Sub

	''' <summary>
	''' Preset 0 for the selected width. The boxes and reflection flags are written before that
	''' width's init routine is called. The same values are applied without the init call by
	''' btnSetCRCType0Default.
	''' </summary>
	Private Sub btnSetCRCType0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType0.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "00"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "07"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "FFFF"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "1021"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "FFFFFFFF"
			txtboxFinalCRCxxXor.Text = "FFFFFFFF"
			txtboxCRCxxPoly.Text = "04C11DB7"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC32_vInit()
		End If
	End Sub

	''' <summary>
	''' Applied by the width radio handlers: same values as preset 0, but no init call, and the old
	''' result box is cleared so a hash of another width is not left showing.
	''' </summary>
	Private Sub btnSetCRCType0Default()   'Rev 1.27c
		If optCRC8.Checked Then
			txtboxInitValue.Text = "00"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "07"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "FFFF"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "1021"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
		Else      ' CRC32 
			txtboxInitValue.Text = "FFFFFFFF"
			txtboxFinalCRCxxXor.Text = "FFFFFFFF"
			txtboxCRCxxPoly.Text = "04C11DB7"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
		End If
		txtboxCRCxxResult.Text = ""
	End Sub


	''' <summary>
	''' Presets 1 to 9 follow the same pattern: the init value, final XOR and polynomial are written
	''' as hex text sized to the width (2, 4 or 8 digits), then the two reflection flags are set,
	''' then the init routine runs.
	''' </summary>
	Private Sub btnSetCRCType1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType1.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "FF"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "9B"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "0000"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "8005"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "FFFFFFFF"
			txtboxFinalCRCxxXor.Text = "FFFFFFFF"
			txtboxCRCxxPoly.Text = "1EDC6F41"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC32_vInit()
		End If
	End Sub

	Private Sub btnSetCRCType2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType2.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "00"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "39"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "1D0F"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "1021"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "FFFFFFFF"
			txtboxFinalCRCxxXor.Text = "FFFFFFFF"
			txtboxCRCxxPoly.Text = "A833982B"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC32_vInit()
		End If
	End Sub

	Private Sub btnSetCRCType3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType3.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "00"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "D5"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "0000"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "8005"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "00000000"
			txtboxFinalCRCxxXor.Text = "00000000"
			txtboxCRCxxPoly.Text = "814141AB"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC32_vInit()
		End If
	End Sub

	Private Sub btnSetCRCType4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType4.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "FF"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "1D"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "FFFF"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "C867"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "00000000"
			txtboxFinalCRCxxXor.Text = "FFFFFFFF"
			txtboxCRCxxPoly.Text = "04C11DB7"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC32_vInit()
		End If
	End Sub

	Private Sub btnSetCRCType5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType5.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "FD"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "1D"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "0000"
			txtboxFinalCRCxxXor.Text = "FFFF"
			txtboxCRCxxPoly.Text = "8005"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "FFFFFFFF"
			txtboxFinalCRCxxXor.Text = "FFFFFFFF"
			txtboxCRCxxPoly.Text = "04C11DB7"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC32_vInit()
		End If
	End Sub

	Private Sub btnSetCRCType6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType6.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "00"
			txtboxFinalCRCxxXor.Text = "55"
			txtboxCRCxxPoly.Text = "07"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "C6C6"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "1021"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "FFFFFFFF"
			txtboxFinalCRCxxXor.Text = "00000000"
			txtboxCRCxxPoly.Text = "04C11DB7"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC32_vInit()
		End If
	End Sub

	Private Sub btnSetCRCType7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType7.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "00"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "31"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "0000"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "1021"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "FFFFFFFF"
			txtboxFinalCRCxxXor.Text = "00000000"
			txtboxCRCxxPoly.Text = "04C11DB7"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC32_vInit()
		End If
	End Sub

	Private Sub btnSetCRCType8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType8.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "FF"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "07"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "FFFF"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "8005"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "00000000"
			txtboxFinalCRCxxXor.Text = "00000000"
			txtboxCRCxxPoly.Text = "000000AF"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC32_vInit()
		End If
	End Sub

	''' <summary>
	''' For CRC-32 this button is hidden by optCRC32_CheckedChanged, but its handler still writes
	''' the same values as preset 8.
	''' </summary>
	Private Sub btnSetCRCType9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType9.Click
		If optCRC8.Checked Then
			txtboxInitValue.Text = "00"
			txtboxFinalCRCxxXor.Text = "00"
			txtboxCRCxxPoly.Text = "9B"
			chkboxReverseDataIn.Checked = True
			chkboxRevCRCResultB4Xor.Checked = True
			CRC8_vInit()
		ElseIf optCRC16.Checked Then
			txtboxInitValue.Text = "0000"
			txtboxFinalCRCxxXor.Text = "0000"
			txtboxCRCxxPoly.Text = "1021"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC16_vInit()
		Else      ' CRC32 
			txtboxInitValue.Text = "00000000"
			txtboxFinalCRCxxXor.Text = "00000000"
			txtboxCRCxxPoly.Text = "000000AF"
			chkboxReverseDataIn.Checked = False
			chkboxRevCRCResultB4Xor.Checked = False
			CRC32_vInit()
		End If
	End Sub

	Private Sub btnClearDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearDisplay.Click
		richtextboxCRCxxTable.Clear()
	End Sub

	''' <summary>
	''' Clipboard.SetText rejects an empty string, so the copy is skipped when the window is empty.
	''' </summary>
	Private Sub btnCopyDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyDisplay.Click
		If richtextboxCRCxxTable.Text <> "" Then
			Clipboard.SetText(richtextboxCRCxxTable.Text)
		End If
	End Sub

	''' <summary>
	''' Appends the text plus CRLF to the table window. Every status line, table line and hash line
	''' in this form is written through it.
	''' </summary>
	Public Sub DisplayStr(ByVal T As String)
		Dim StrTemp As String

		StrTemp = T & vbCrLf
		richtextboxCRCxxTable.AppendText(StrTemp)        'Received reply string

	End Sub

	''' <summary>
	''' ASCII and hex modes each remember their own text: it is stored when the mode is deselected
	''' and put back when it is selected. Focus then moves to the box for typing.
	''' </summary>
	Private Sub optInputAscii_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optInputAscii.CheckedChanged
		If optInputAscii.Checked Then
			txtboxCRCxxDataStream.Text = txtboxCRC32DataStream_AsciiOldData    'Rev 1.27
			txtboxCRCxxDataStream.Select()      'Rev 1.27
		Else
			txtboxCRC32DataStream_AsciiOldData = txtboxCRCxxDataStream.Text    'Rev 1.27
		End If
	End Sub

	Private Sub optInputHex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optInputHex.CheckedChanged
		If optInputHex.Checked Then
			txtboxCRCxxDataStream.Text = txtboxCRC32DataStream_HexOldData      'Rev 1.27
			txtboxCRCxxDataStream.Select()      'Rev 1.27
		Else
			txtboxCRC32DataStream_HexOldData = txtboxCRCxxDataStream.Text      'Rev 1.27
		End If
	End Sub

	''' <summary>
	''' Runs on both check and uncheck and always writes the placeholder. The order-sequence group,
	''' which holds optDataSeqInputFile, is enabled only while file input is selected.
	''' </summary>
	Private Sub optInputFile_CheckedChanged(sender As Object, e As EventArgs) Handles optInputFile.CheckedChanged
		txtboxCRCxxDataStream.Text = "..COMPUTE Data in File..."
		If optInputFile.Checked Then
			GroupCRCOrderSequence.Enabled = True
		Else
			GroupCRCOrderSequence.Enabled = False
		End If

	End Sub

	Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
		Dim StrTemp As String

		StrTemp = " Checksums Calculator for CRC-8, CRC16 & CRC-32" & vbCrLf & vbCrLf
		StrTemp = StrTemp & " Version V2.0.1.220606" & vbCrLf & vbCrLf
		StrTemp = StrTemp & " For help on CRC algorithm and others, " & vbCrLf
		StrTemp = StrTemp & " Please contact-info@crc-tools.example" & vbCrLf & vbCrLf
		StrTemp = StrTemp & " This program expires end of December 2025"
		MsgBox(StrTemp, MsgBoxStyle.Information, "...About")
	End Sub

	Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

	End Sub

	''' <summary>
	''' Acts only when CRC-8 becomes checked, since unchecking also raises this event. It relabels
	''' and shows all ten presets and takes the group title from a label's text. It then applies
	''' preset 0 defaults and rewrites the table button caption, so a caption holding "CRC-16" or
	''' "CRC-32" now reads "CRC-8".
	''' </summary>
	Private Sub optCRC8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCRC8.CheckedChanged
		Dim StrTemp As String

		If optCRC8.Checked Then
			btnSetCRCType0.Text = "CCITT-8"
			btnSetCRCType1.Text = "CTMA2000"
			btnSetCRCType2.Text = "DARC"
			btnSetCRCType3.Text = "DVB-S2"
			btnSetCRCType4.Text = "EBU"
			btnSetCRCType5.Text = "I-CODE"
			btnSetCRCType6.Text = "ITU"
			btnSetCRCType7.Text = "MAXIM"
			btnSetCRCType8.Text = "ROHC"
			btnSetCRCType9.Text = "WCDMA"

			btnSetCRCType0.Visible = True
			btnSetCRCType1.Visible = True
			btnSetCRCType2.Visible = True
			btnSetCRCType3.Visible = True
			btnSetCRCType4.Visible = True
			btnSetCRCType5.Visible = True
			btnSetCRCType6.Visible = True
			btnSetCRCType7.Visible = True
			btnSetCRCType8.Visible = True
			btnSetCRCType9.Visible = True

			groupCommonCRCOption.Text = lblDummyTextForCRC8.Text
			lblCRCResultType.Text = "CRC8 Hash:"

			lblCRCHashCN.Text = "CRC8 校验和:"

			btnSetCRCType0Default()      'Rev 1.27c
			StrTemp = btnGenCRC32Table.Text
			StrTemp = StrTemp.Replace("CRC-16", "CRC-8")   'Rev 1.27c
			StrTemp = StrTemp.Replace("CRC-32", "CRC-8")   'Rev 1.27c
			btnGenCRC32Table.Text = StrTemp     'Rev 1.27c

		End If

	End Sub

	''' <summary>
	''' Same steps as the CRC-8 handler for CRC-16. Captions holding "CRC-8" or "CRC-32" become
	''' "CRC-16".
	''' </summary>
	Private Sub optCRC16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCRC16.CheckedChanged
		Dim StrTemp As String

		If optCRC16.Checked Then
			btnSetCRCType0.Text = "CRC-CCITT"
			btnSetCRCType1.Text = "ARC"
			btnSetCRCType2.Text = "AUG-CCITT"
			btnSetCRCType3.Text = "BUYPASS"
			btnSetCRCType4.Text = "CDMA2000"
			btnSetCRCType5.Text = "MAXIM"
			btnSetCRCType6.Text = "CRC-A"
			btnSetCRCType7.Text = "KERMIT"
			btnSetCRCType8.Text = "MODBUS"
			btnSetCRCType9.Text = "XMODEM"

			btnSetCRCType0.Visible = True
			btnSetCRCType1.Visible = True
			btnSetCRCType2.Visible = True
			btnSetCRCType3.Visible = True
			btnSetCRCType4.Visible = True
			btnSetCRCType5.Visible = True
			btnSetCRCType6.Visible = True
			btnSetCRCType7.Visible = True
			btnSetCRCType8.Visible = True
			btnSetCRCType9.Visible = True

			groupCommonCRCOption.Text = lblDummyTextForCRC16.Text
			lblCRCResultType.Text = "CRC16 Hash:"

			lblCRCHashCN.Text = "CRC16 校验和:"

			btnSetCRCType0Default()      'Rev 1.27c
			StrTemp = btnGenCRC32Table.Text
			StrTemp = StrTemp.Replace("CRC-8", "CRC-16")   'Rev 1.27c
			StrTemp = StrTemp.Replace("CRC-32", "CRC-16")   'Rev 1.27c
			btnGenCRC32Table.Text = StrTemp     'Rev 1.27c

		End If

	End Sub

	''' <summary>
	''' Same steps for CRC-32, except the tenth preset is relabelled and hidden.
	''' </summary>
	Private Sub optCRC32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCRC32.CheckedChanged
		Dim StrTemp As String

		If optCRC32.Checked Then
			btnSetCRCType0.Text = "CCITT-32"
			btnSetCRCType1.Text = "CRC32C"
			btnSetCRCType2.Text = "CRC32D"
			btnSetCRCType3.Text = "CRC32Q"
			btnSetCRCType4.Text = "POSIX"
			btnSetCRCType5.Text = "BZIP2"
			btnSetCRCType6.Text = "MPEG2"
			btnSetCRCType7.Text = "JAMCRC"
			btnSetCRCType8.Text = "XFER"

			btnSetCRCType9.Text = "N/A"      'Rev 1.10

			btnSetCRCType0.Visible = True
			btnSetCRCType1.Visible = True
			btnSetCRCType2.Visible = True
			btnSetCRCType3.Visible = True
			btnSetCRCType4.Visible = True
			btnSetCRCType5.Visible = True
			btnSetCRCType6.Visible = True
			btnSetCRCType7.Visible = True
			btnSetCRCType8.Visible = True
			btnSetCRCType9.Visible = False

			groupCommonCRCOption.Text = lblDummyTextForCRC32.Text
			lblCRCResultType.Text = "CRC32 Hash:"

			lblCRCHashCN.Text = "CRC32 校验和:"

			btnSetCRCType0Default()      'Rev 1.27c
			StrTemp = btnGenCRC32Table.Text
			StrTemp = StrTemp.Replace("CRC-8", "CRC-32")   'Rev 1.27c
			StrTemp = StrTemp.Replace("CRC-16", "CRC-32")   'Rev 1.27c
			btnGenCRC32Table.Text = StrTemp     'Rev 1.27c

		End If
	End Sub

	''' <summary>
	''' WinObject is late-bound, so any dialog object with these members works. FileName is read
	''' whatever ShowDialog returns. The caller presets it to an empty string, which it then checks
	''' for on return. The start folder comes from mFA_sDialogDefaultExt, which the caller sets to
	''' the current directory just before the call.
	''' </summary>
	Private Function mFA_sGetFileName(ByVal WinObject) As String
		With WinObject
			.Filter = mFA_sDialogFilter
			.Multiselect = False
			.Title = mFA_sDialogTitle
			.Filename = mFA_sDialogDefaultFileName
			.InitialDirectory = mFA_sDialogDefaultExt
		End With
		WinObject.ShowDialog()
		mFA_sGetFileName = WinObject.FileName
	End Function

	''' <summary>
	''' Asks for a data file and loads its bytes into DataBuf through the S19 or Intel Hex loader,
	''' chosen by extension. It clears the range and the result first, so any early exit leaves
	''' nothing to hash.
	''' </summary>
	Private Sub Form1_vLoadAscHexFile()
		Dim Addr40Hi As Byte
		Dim Addr32Hi As Byte
		Dim Addr24Hi As Byte
		Dim Addr16Mi As Byte
		Dim Addr8Lo As Byte
		Dim AddrLo As Byte
		Dim DataHi As Byte
		Dim DataLo As Byte
		Dim RecLen As Integer
		Dim RecOffset As Integer
		Dim RecType As Integer
		Dim Value As Integer
		Dim StrLine As String
		Dim StrDrive As String
		Dim StrTemp As String
		Dim StrWorkDir As String
		Dim FmtByte As Byte
		Dim Counter As Integer
		Dim Ctr0 As Integer


		FmtByte = 0

		StrDrive = ""
		StrWorkDir = ""
		StrLine = ""
		StrTemp = ""
		Counter = 0
		Ctr0 = 0
		RecOffset = 0
		Addr40Hi = 0
		Addr32Hi = 0
		Addr24Hi = 0
		Addr16Mi = 0
		Addr8Lo = 0
		AddrLo = 0      'clear memory to nulls
		DataHi = 0
		DataLo = 0
		RecLen = 0
		RecType = 0
		Value = 0
		' An empty range and result until a loader sets the range of the data it loaded.
		BufAddrLo = 1
		BufAddrHi = 0
		txtboxCRCxxResult.Text = ""

		'Open s19 data file
		'
		If Dir(S19Folder, vbDirectory) = "" Then        'Rev 1.0, open file from S19Folder with more than 32 chars
			' When the saved folder no longer exists, the first three characters are taken as its
			' drive root (for example "C:\") so ChDir still has a valid target.
			StrDrive = Mid(S19Folder, 1, 3)
		Else
			StrDrive = S19Folder
		End If
		' The dialog then opens in this folder, because CurDir() is copied into the start-folder
		' field below.
		ChDir(StrDrive)                      ' Move directory to where the file is located, rev 1.3
		StrWorkDir = CurDir()       ' Capture working directory
		'
		'
		mFA_sDialogTitle = "OBRETIX CRC-xx Calculator"
		mFA_sDialogFilter = "Data file (*.S19)|*.S19|Data file (*.Hex)|*.Hex|All file (*.*)|*.*"
		mFA_sDialogDefaultExt = "S19"
		mFA_sDialogDefaultFileName = ""
		mFA_sDialogDefaultExt = CurDir()
		Form1_sFN_Read = mFA_sGetFileName(OpenFileDialog1)
		If Form1_sFN_Read = "" Then
			Exit Sub
		End If
		Form1_sFN_Read = Trim(Form1_sFN_Read)
		'
		'Determine file name, ignore the path
		Counter = Len(Form1_sFN_Read)
		' Scan back to the last path separator ("\" on Windows, "/" under Mono on Linux). For
		' "C:\fw\app.s19" Counter ends at 6, giving work dir "C:\fw" and file name
		' Mid(..., 7, 7) = "app.s19". With no separator Counter would be 0 and Left(..., -1) throws.
		While Counter >= 1
			If Mid(Form1_sFN_Read, Counter, 1) = System.IO.Path.DirectorySeparatorChar Then
				Exit While
			End If
			Counter = Counter - 1
		End While

		' S19Folder is updated here, before the extension is checked, so the folder of a rejected
		' file is still remembered and saved at close.
		Form1_sWorkDir = Microsoft.VisualBasic.Left(Form1_sFN_Read, Counter - 1)
		Form1_sAscHexFolder = Form1_sWorkDir
		S19Folder = Form1_sWorkDir
		'
		If UCase(Microsoft.VisualBasic.Right((Form1_sFN_Read), 4)) = ".S19" Then   ' Load S19 formatted data file
			Ctr0 = Len(Form1_sFN_Read)
			' Counter still points at the last separator, so this takes the characters after it:
			' the file name without its path.
			Form1_sFN_Load = Mid(Form1_sFN_Read, Counter + 1, Ctr0 - Counter)
			DisplayStr("Motorola S19 File: " & Form1_sFN_Load)
			' The buffer is reset before either loader runs, so cells not written by the load hold
			' 65535 and not data from an earlier run.
			Form1_vClearDataBuffer()
			' The option chosen in the order-sequence group picks between the file-order and
			' memory-order S19 loaders.
			If optDataSeqInputFile.Checked = True Then
				DataBufS19_vLoadS19FileInputFileOrder(Form1_sFN_Read)    'Rev 2.0.1 220601, load data according to S19 file order 
			Else
				DataBufS19_vLoadS19FileMemoryOrder(Form1_sFN_Read)    'Rev 2.0.1 220601, load data according to memory order 
			End If
		ElseIf UCase(Microsoft.VisualBasic.Right((Form1_sFN_Read), 4)) = ".HEX" Then     'Load Intel Hex formatted data file - Rev 2.0.1 
			Ctr0 = Len(Form1_sFN_Read)
			Form1_sFN_Load = Mid(Form1_sFN_Read, Counter + 1, Ctr0 - Counter)
			DisplayStr("Intel Hex File: " & Form1_sFN_Load)
			DisplayStr("*** Note: CRC Calculation for Intel Hex supports Data Bytes in meory order only !")
			Form1_vClearDataBuffer()
			' Intel Hex files have only one loader; the file-order option is not consulted.
			IHex_vLoadHexFile(Form1_sFN_Read)
		Else
			MsgBox("Incorrect file extension found !!")
			Exit Sub
		End If
	End Sub

	''' <summary>
	''' Writes 65535 into DataBuf eight cells per pass. The loop bound is the array length minus 9,
	''' so the last pass starts eight cells below the end.
	''' </summary>
	Private Sub Form1_vClearDataBuffer()
		Dim Counter As Integer

		For Counter = 0 To ((DataBuf.Length - 1) - 8) Step 8
			DataBuf(Counter) = 65535
			DataBuf(Counter + 1) = 65535
			DataBuf(Counter + 2) = 65535
			DataBuf(Counter + 3) = 65535
			DataBuf(Counter + 4) = 65535
			DataBuf(Counter + 5) = 65535
			DataBuf(Counter + 6) = 65535
			DataBuf(Counter + 7) = 65535
		Next Counter

	End Sub


	''' <summary>
	''' Rebuilds a string by pairing characters into two-byte GB2312 sequences and decoding them
	''' with code page 936. A character whose Asc code has bit 7 set in its low byte becomes the
	''' first byte, and the next character's low byte becomes the second byte. The pair then decodes
	''' to one character. Characters without bit 7 set, such as "A" (41h), are copied unchanged. A
	''' high-bit character at the very end has no partner and is copied as it is.
	''' </summary>
	Public Function ConvertAsciiToUnicodeGB2312(ByVal sT As String) As String

		Dim bT() As Byte
		Dim bTT As Byte
		Dim sTT As String
		Dim i, iLen, wT As Integer
		Dim cEncode As System.Text.Encoding = System.Text.Encoding.GetEncoding(UnicodeCodePageGB2312)

		' This function converts Chinese GB2312 characters to Chinese Simplified Unicode.
		' GB2312 is a standard used by Chinese official and US users. It is a double-byte
		' encoding that includes all the common characters used in Simplified Chinese. The
		' Unicode equivalent is UCS-2, little Indian (ie least significant byte first).
		' Only characters greater than 7F (=128 decimal) are translated.

		ReDim bT(1)
		' Index i is 1-based for Mid and advances by one extra step whenever a pair is consumed.
		i = 1
		iLen = Len(sT)
		sTT = ""
		Do While (i <= iLen)
			wT = Asc(Mid(sT, i, 1))
			bTT = wT And &HFF
			If (bTT And &H80) Then      ' Check if high bit set: 1 = convert it, 0 = skip (=ASCII subset)
				bT(0) = bTT
				i = i + 1
				If (i <= iLen) Then            ' Check for end of string
					wT = Asc(Mid(sT, i, 1))
					bTT = wT And &HFF
					bT(1) = bTT
					' bT has exactly two elements (ReDim bT(1)), so each GetString call decodes
					' one two-byte sequence.
					sTT = sTT & cEncode.GetString(bT)
				Else
					sTT = sTT & Mid(sT, i - 1, 1)
				End If
			Else
				sTT = sTT & Mid(sT, i, 1)
			End If
			i = i + 1
		Loop
		ConvertAsciiToUnicodeGB2312 = sTT

	End Function

End Class
