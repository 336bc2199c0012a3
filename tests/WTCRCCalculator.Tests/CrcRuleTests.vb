''' <summary>
''' The CRC routines behind btnCalc, per width: presets and the empty polynomial box, against the
''' published check value of "123456789".
''' </summary>
Public Class CrcRuleTests

	Private Shared Function CheckValue(ByVal f As Form1) As String
		f.optInputAscii.Checked = True
		f.txtboxCRCxxDataStream.Text = "123456789"
		f.btnCalc.PerformClick()
		Return f.txtboxCRCxxResult.Text
	End Function

	Private Shared Function StartWithWidth(ByVal width As Integer) As Form1
		Dim f = StartForm1()
		CType(f.Controls.Find("optCRC" & width, True)(0), RadioButton).Checked = True
		Return f
	End Function

	<Theory>
	<InlineData(8, 0, "F4")>          'SMBUS
	<InlineData(8, 7, "A1")>          'MAXIM, reflected
	<InlineData(16, 0, "29B1")>       'CCITT-FALSE
	<InlineData(16, 7, "2189")>       'KERMIT, reflected
	<InlineData(32, 5, "FC891918")>   'BZIP2
	<InlineData(32, 1, "E3069283")>   'CRC-32C, reflected
	Public Sub PresetGivesThePublishedCheckValue(ByVal width As Integer, ByVal preset As Integer, ByVal check As String)
		Dim f = StartWithWidth(width)
		CType(f.Controls.Find("btnSetCRCType" & preset, True)(0), Button).PerformClick()
		Assert.Equal(check, CheckValue(f))
	End Sub

	<Theory>
	<InlineData(8, "07", "F4")>
	<InlineData(16, "1021", "29B1")>
	<InlineData(32, "04C11DB7", "CBF43926")>
	Public Sub EmptyPolynomialFallsBackToThePresetZeroPolynomial(ByVal width As Integer, ByVal poly As String, ByVal check As String)
		Dim f = StartWithWidth(width)
		f.txtboxCRCxxPoly.Text = ""
		Assert.Equal(check, CheckValue(f))
		Assert.Equal(poly, f.txtboxCRCxxPoly.Text)
	End Sub

End Class
