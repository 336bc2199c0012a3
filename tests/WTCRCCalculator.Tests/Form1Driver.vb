<Assembly: CollectionBehavior(DisableTestParallelization:=True, MaxParallelThreads:=1)>

''' <summary>
''' Starts the program's Form1 (the My.Forms default instance that the modules reach) and answers
''' the modal boxes and the file dialog that its buttons open.
''' </summary>
Friend Module Form1Driver

	''' <summary>A fresh default instance, shown, so Form1_Load runs as at program start.</summary>
	Friend Function StartForm1() As Form1
		WT_CRC_Calculator.My.MyProject.Forms.Form1 = Nothing
		Dim f As Form1 = WT_CRC_Calculator.My.MyProject.Forms.Form1
		f.Show()
		Return f
	End Function

	''' <summary>Enables the two controls as Form1_vCheckExpiryDate's unexpired branch does.</summary>
	Friend Function BehindExpiryCheck(ByVal f As Form1) As Form1
		f.btnGenCRC32Table.Enabled = True
		f.optInputFile.Enabled = True
		Return f
	End Function

	''' <summary>
	''' Runs action while a timer answers each dialog it opens: a message box is closed and its
	''' caption and text are returned; the file dialog gets fileName typed and Open pressed.
	''' </summary>
	Friend Function AnswerDialogs(ByVal action As Action, Optional ByVal fileName As String = "") As String
		Dim seen As String = ""
		Dim answerer As New Timer With {.Interval = 100}
		AddHandler answerer.Tick, Sub()
			For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToArray()
				If TypeOf dialog Is Form1 OrElse Not dialog.Visible Then Continue For
				Dim text = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
				If text IsNot Nothing Then
					seen &= dialog.Text & ": " & CStr(text.GetValue(dialog)) & vbLf
					dialog.Close()
				Else        'the file dialog, once its file name box has the focus
					Dim nameBox = FindControls(Of ComboBox)(dialog).FirstOrDefault(Function(c) c.Focused)
					If nameBox Is Nothing Then Continue For
					nameBox.Text = fileName
					FindControls(Of Button)(dialog).First(Function(b) b.Text = "Open").PerformClick()
				End If
			Next
		End Sub
		answerer.Start()
		Try
			action()
		Finally
			answerer.Stop()
		End Try
		Return seen
	End Function

	Private Function FindControls(Of T As Control)(ByVal parent As Control) As IEnumerable(Of T)
		Return parent.Controls.Cast(Of Control).SelectMany(Function(c) FindControls(Of T)(c).Concat(If(TypeOf c Is T, {CType(c, T)}, {})))
	End Function

	''' <summary>Writes lines to a new file with the given extension and returns its full path.</summary>
	Friend Function WriteDataFile(ByVal extension As String, ParamArray lines() As String) As String
		Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "crc-test-" & Guid.NewGuid().ToString("N") & extension)
		File.WriteAllText(path, String.Join(vbCrLf, lines) & vbCrLf)
		Return path
	End Function

End Module
