<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
	Inherits System.Windows.Forms.Form

	'Form 覆寫 Dispose 以清除元件清單。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'為 Windows Form 設計工具的必要項
	Private components As System.ComponentModel.IContainer

	'注意:  以下為 Windows Form 設計工具所需的程序
	'可以使用 Windows Form 設計工具進行修改。
	'請不要使用程式碼編輯器進行修改。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtboxCRCxxPoly = New System.Windows.Forms.TextBox()
		Me.txtboxCRCxxDataStream = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.btnGenCRC32Table = New System.Windows.Forms.Button()
		Me.txtboxCRCxxResult = New System.Windows.Forms.TextBox()
		Me.lblCRCResultType = New System.Windows.Forms.Label()
		Me.btnCalc = New System.Windows.Forms.Button()
		Me.richtextboxCRCxxTable = New System.Windows.Forms.RichTextBox()
		Me.chkboxReverseDataIn = New System.Windows.Forms.CheckBox()
		Me.chkboxRevCRCResultB4Xor = New System.Windows.Forms.CheckBox()
		Me.btnSetCRCType0 = New System.Windows.Forms.Button()
		Me.optInputAscii = New System.Windows.Forms.RadioButton()
		Me.optInputHex = New System.Windows.Forms.RadioButton()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtboxInitValue = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.txtboxFinalCRCxxXor = New System.Windows.Forms.TextBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.optInputFile = New System.Windows.Forms.RadioButton()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.groupCommonCRCOption = New System.Windows.Forms.GroupBox()
		Me.btnSetCRCType9 = New System.Windows.Forms.Button()
		Me.btnSetCRCType3 = New System.Windows.Forms.Button()
		Me.btnSetCRCType2 = New System.Windows.Forms.Button()
		Me.btnSetCRCType5 = New System.Windows.Forms.Button()
		Me.btnSetCRCType8 = New System.Windows.Forms.Button()
		Me.btnSetCRCType1 = New System.Windows.Forms.Button()
		Me.btnSetCRCType6 = New System.Windows.Forms.Button()
		Me.btnSetCRCType4 = New System.Windows.Forms.Button()
		Me.btnSetCRCType7 = New System.Windows.Forms.Button()
		Me.Panel4 = New System.Windows.Forms.Panel()
		Me.lblCRCHashCN = New System.Windows.Forms.Label()
		Me.btnClearDisplay = New System.Windows.Forms.Button()
		Me.btnCopyDisplay = New System.Windows.Forms.Button()
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.btnAbout = New System.Windows.Forms.Button()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.groupCRCSelection = New System.Windows.Forms.GroupBox()
		Me.optCRC32 = New System.Windows.Forms.RadioButton()
		Me.optCRC16 = New System.Windows.Forms.RadioButton()
		Me.optCRC8 = New System.Windows.Forms.RadioButton()
		Me.lblDummyTextForCRC32 = New System.Windows.Forms.Label()
		Me.lblDummyTextForCRC16 = New System.Windows.Forms.Label()
		Me.lblDummyTextForCRC8 = New System.Windows.Forms.Label()
		Me.GroupCRCOrderSequence = New System.Windows.Forms.GroupBox()
		Me.optDataSeqMemory = New System.Windows.Forms.RadioButton()
		Me.optDataSeqInputFile = New System.Windows.Forms.RadioButton()
		Me.Panel1.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.groupCommonCRCOption.SuspendLayout()
		Me.Panel4.SuspendLayout()
		Me.groupCRCSelection.SuspendLayout()
		Me.GroupCRCOrderSequence.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'txtboxCRCxxPoly
		'
		Me.txtboxCRCxxPoly.BackColor = System.Drawing.SystemColors.Control
		resources.ApplyResources(Me.txtboxCRCxxPoly, "txtboxCRCxxPoly")
		Me.txtboxCRCxxPoly.Name = "txtboxCRCxxPoly"
		'
		'txtboxCRCxxDataStream
		'
		Me.txtboxCRCxxDataStream.BackColor = System.Drawing.SystemColors.Control
		resources.ApplyResources(Me.txtboxCRCxxDataStream, "txtboxCRCxxDataStream")
		Me.txtboxCRCxxDataStream.Name = "txtboxCRCxxDataStream"
		'
		'Label3
		'
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.Name = "Label3"
		'
		'btnGenCRC32Table
		'
		Me.btnGenCRC32Table.BackColor = System.Drawing.Color.OrangeRed
		resources.ApplyResources(Me.btnGenCRC32Table, "btnGenCRC32Table")
		Me.btnGenCRC32Table.ForeColor = System.Drawing.Color.Ivory
		Me.btnGenCRC32Table.Name = "btnGenCRC32Table"
		Me.btnGenCRC32Table.UseVisualStyleBackColor = False
		'
		'txtboxCRCxxResult
		'
		Me.txtboxCRCxxResult.BackColor = System.Drawing.SystemColors.Control
		resources.ApplyResources(Me.txtboxCRCxxResult, "txtboxCRCxxResult")
		Me.txtboxCRCxxResult.Name = "txtboxCRCxxResult"
		'
		'lblCRCResultType
		'
		resources.ApplyResources(Me.lblCRCResultType, "lblCRCResultType")
		Me.lblCRCResultType.Name = "lblCRCResultType"
		'
		'btnCalc
		'
		Me.btnCalc.BackColor = System.Drawing.Color.OrangeRed
		resources.ApplyResources(Me.btnCalc, "btnCalc")
		Me.btnCalc.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnCalc.Name = "btnCalc"
		Me.btnCalc.UseVisualStyleBackColor = False
		'
		'richtextboxCRCxxTable
		'
		Me.richtextboxCRCxxTable.BackColor = System.Drawing.SystemColors.Control
		resources.ApplyResources(Me.richtextboxCRCxxTable, "richtextboxCRCxxTable")
		Me.richtextboxCRCxxTable.Name = "richtextboxCRCxxTable"
		'
		'chkboxReverseDataIn
		'
		resources.ApplyResources(Me.chkboxReverseDataIn, "chkboxReverseDataIn")
		Me.chkboxReverseDataIn.Name = "chkboxReverseDataIn"
		Me.chkboxReverseDataIn.UseVisualStyleBackColor = True
		'
		'chkboxRevCRCResultB4Xor
		'
		resources.ApplyResources(Me.chkboxRevCRCResultB4Xor, "chkboxRevCRCResultB4Xor")
		Me.chkboxRevCRCResultB4Xor.Name = "chkboxRevCRCResultB4Xor"
		Me.chkboxRevCRCResultB4Xor.UseVisualStyleBackColor = True
		'
		'btnSetCRCType0
		'
		Me.btnSetCRCType0.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType0, "btnSetCRCType0")
		Me.btnSetCRCType0.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType0.Name = "btnSetCRCType0"
		Me.btnSetCRCType0.UseVisualStyleBackColor = False
		'
		'optInputAscii
		'
		resources.ApplyResources(Me.optInputAscii, "optInputAscii")
		Me.optInputAscii.Checked = True
		Me.optInputAscii.Name = "optInputAscii"
		Me.optInputAscii.TabStop = True
		Me.optInputAscii.UseVisualStyleBackColor = True
		'
		'optInputHex
		'
		resources.ApplyResources(Me.optInputHex, "optInputHex")
		Me.optInputHex.Name = "optInputHex"
		Me.optInputHex.UseVisualStyleBackColor = True
		'
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.Name = "Label4"
		'
		'txtboxInitValue
		'
		Me.txtboxInitValue.BackColor = System.Drawing.SystemColors.Control
		resources.ApplyResources(Me.txtboxInitValue, "txtboxInitValue")
		Me.txtboxInitValue.Name = "txtboxInitValue"
		'
		'Label5
		'
		resources.ApplyResources(Me.Label5, "Label5")
		Me.Label5.Name = "Label5"
		'
		'txtboxFinalCRCxxXor
		'
		Me.txtboxFinalCRCxxXor.BackColor = System.Drawing.SystemColors.Control
		resources.ApplyResources(Me.txtboxFinalCRCxxXor, "txtboxFinalCRCxxXor")
		Me.txtboxFinalCRCxxXor.Name = "txtboxFinalCRCxxXor"
		'
		'Label6
		'
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.Name = "Label6"
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
		Me.Panel1.Controls.Add(Me.txtboxFinalCRCxxXor)
		Me.Panel1.Controls.Add(Me.Label6)
		Me.Panel1.Controls.Add(Me.txtboxInitValue)
		Me.Panel1.Controls.Add(Me.Label5)
		Me.Panel1.Controls.Add(Me.txtboxCRCxxPoly)
		Me.Panel1.Controls.Add(Me.Label1)
		resources.ApplyResources(Me.Panel1, "Panel1")
		Me.Panel1.Name = "Panel1"
		'
		'Panel2
		'
		Me.Panel2.BackColor = System.Drawing.Color.Aquamarine
		Me.Panel2.Controls.Add(Me.Label2)
		Me.Panel2.Controls.Add(Me.optInputFile)
		Me.Panel2.Controls.Add(Me.Label4)
		Me.Panel2.Controls.Add(Me.optInputHex)
		Me.Panel2.Controls.Add(Me.optInputAscii)
		Me.Panel2.Controls.Add(Me.txtboxCRCxxDataStream)
		Me.Panel2.Controls.Add(Me.Label3)
		resources.ApplyResources(Me.Panel2, "Panel2")
		Me.Panel2.Name = "Panel2"
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Name = "Label2"
		'
		'optInputFile
		'
		resources.ApplyResources(Me.optInputFile, "optInputFile")
		Me.optInputFile.Name = "optInputFile"
		Me.optInputFile.UseVisualStyleBackColor = True
		'
		'Label7
		'
		resources.ApplyResources(Me.Label7, "Label7")
		Me.Label7.Name = "Label7"
		'
		'Panel3
		'
		Me.Panel3.BackColor = System.Drawing.Color.AliceBlue
		Me.Panel3.Controls.Add(Me.groupCommonCRCOption)
		Me.Panel3.Controls.Add(Me.chkboxRevCRCResultB4Xor)
		Me.Panel3.Controls.Add(Me.chkboxReverseDataIn)
		resources.ApplyResources(Me.Panel3, "Panel3")
		Me.Panel3.Name = "Panel3"
		'
		'groupCommonCRCOption
		'
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType9)
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType3)
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType2)
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType5)
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType8)
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType1)
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType6)
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType0)
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType4)
		Me.groupCommonCRCOption.Controls.Add(Me.btnSetCRCType7)
		resources.ApplyResources(Me.groupCommonCRCOption, "groupCommonCRCOption")
		Me.groupCommonCRCOption.ForeColor = System.Drawing.Color.SteelBlue
		Me.groupCommonCRCOption.Name = "groupCommonCRCOption"
		Me.groupCommonCRCOption.TabStop = False
		'
		'btnSetCRCType9
		'
		Me.btnSetCRCType9.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType9, "btnSetCRCType9")
		Me.btnSetCRCType9.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType9.Name = "btnSetCRCType9"
		Me.btnSetCRCType9.UseVisualStyleBackColor = False
		'
		'btnSetCRCType3
		'
		Me.btnSetCRCType3.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType3, "btnSetCRCType3")
		Me.btnSetCRCType3.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType3.Name = "btnSetCRCType3"
		Me.btnSetCRCType3.UseVisualStyleBackColor = False
		'
		'btnSetCRCType2
		'
		Me.btnSetCRCType2.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType2, "btnSetCRCType2")
		Me.btnSetCRCType2.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType2.Name = "btnSetCRCType2"
		Me.btnSetCRCType2.UseVisualStyleBackColor = False
		'
		'btnSetCRCType5
		'
		Me.btnSetCRCType5.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType5, "btnSetCRCType5")
		Me.btnSetCRCType5.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType5.Name = "btnSetCRCType5"
		Me.btnSetCRCType5.UseVisualStyleBackColor = False
		'
		'btnSetCRCType8
		'
		Me.btnSetCRCType8.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType8, "btnSetCRCType8")
		Me.btnSetCRCType8.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType8.Name = "btnSetCRCType8"
		Me.btnSetCRCType8.UseVisualStyleBackColor = False
		'
		'btnSetCRCType1
		'
		Me.btnSetCRCType1.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType1, "btnSetCRCType1")
		Me.btnSetCRCType1.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType1.Name = "btnSetCRCType1"
		Me.btnSetCRCType1.UseVisualStyleBackColor = False
		'
		'btnSetCRCType6
		'
		Me.btnSetCRCType6.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType6, "btnSetCRCType6")
		Me.btnSetCRCType6.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType6.Name = "btnSetCRCType6"
		Me.btnSetCRCType6.UseVisualStyleBackColor = False
		'
		'btnSetCRCType4
		'
		Me.btnSetCRCType4.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType4, "btnSetCRCType4")
		Me.btnSetCRCType4.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType4.Name = "btnSetCRCType4"
		Me.btnSetCRCType4.UseVisualStyleBackColor = False
		'
		'btnSetCRCType7
		'
		Me.btnSetCRCType7.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnSetCRCType7, "btnSetCRCType7")
		Me.btnSetCRCType7.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnSetCRCType7.Name = "btnSetCRCType7"
		Me.btnSetCRCType7.UseVisualStyleBackColor = False
		'
		'Panel4
		'
		Me.Panel4.BackColor = System.Drawing.Color.Aquamarine
		Me.Panel4.Controls.Add(Me.Label7)
		Me.Panel4.Controls.Add(Me.btnCalc)
		Me.Panel4.Controls.Add(Me.txtboxCRCxxResult)
		Me.Panel4.Controls.Add(Me.lblCRCResultType)
		Me.Panel4.Controls.Add(Me.btnGenCRC32Table)
		Me.Panel4.Controls.Add(Me.lblCRCHashCN)
		resources.ApplyResources(Me.Panel4, "Panel4")
		Me.Panel4.Name = "Panel4"
		'
		'lblCRCHashCN
		'
		resources.ApplyResources(Me.lblCRCHashCN, "lblCRCHashCN")
		Me.lblCRCHashCN.Name = "lblCRCHashCN"
		'
		'btnClearDisplay
		'
		Me.btnClearDisplay.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnClearDisplay, "btnClearDisplay")
		Me.btnClearDisplay.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnClearDisplay.Name = "btnClearDisplay"
		Me.btnClearDisplay.UseVisualStyleBackColor = False
		'
		'btnCopyDisplay
		'
		Me.btnCopyDisplay.BackColor = System.Drawing.Color.SteelBlue
		resources.ApplyResources(Me.btnCopyDisplay, "btnCopyDisplay")
		Me.btnCopyDisplay.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnCopyDisplay.Name = "btnCopyDisplay"
		Me.btnCopyDisplay.UseVisualStyleBackColor = False
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.FileName = "OpenFileDialog1"
		'
		'btnAbout
		'
		Me.btnAbout.BackColor = System.Drawing.Color.DarkBlue
		resources.ApplyResources(Me.btnAbout, "btnAbout")
		Me.btnAbout.ForeColor = System.Drawing.SystemColors.ControlLightLight
		Me.btnAbout.Name = "btnAbout"
		Me.btnAbout.UseVisualStyleBackColor = False
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.Color.Transparent
		resources.ApplyResources(Me.Label11, "Label11")
		Me.Label11.ForeColor = System.Drawing.Color.MediumBlue
		Me.Label11.Name = "Label11"
		'
		'groupCRCSelection
		'
		Me.groupCRCSelection.Controls.Add(Me.optCRC32)
		Me.groupCRCSelection.Controls.Add(Me.optCRC16)
		Me.groupCRCSelection.Controls.Add(Me.optCRC8)
		Me.groupCRCSelection.Controls.Add(Me.btnAbout)
		resources.ApplyResources(Me.groupCRCSelection, "groupCRCSelection")
		Me.groupCRCSelection.Name = "groupCRCSelection"
		Me.groupCRCSelection.TabStop = False
		'
		'optCRC32
		'
		resources.ApplyResources(Me.optCRC32, "optCRC32")
		Me.optCRC32.Checked = True
		Me.optCRC32.Name = "optCRC32"
		Me.optCRC32.TabStop = True
		Me.optCRC32.UseVisualStyleBackColor = True
		'
		'optCRC16
		'
		resources.ApplyResources(Me.optCRC16, "optCRC16")
		Me.optCRC16.Name = "optCRC16"
		Me.optCRC16.UseVisualStyleBackColor = True
		'
		'optCRC8
		'
		resources.ApplyResources(Me.optCRC8, "optCRC8")
		Me.optCRC8.Name = "optCRC8"
		Me.optCRC8.UseVisualStyleBackColor = True
		'
		'lblDummyTextForCRC32
		'
		resources.ApplyResources(Me.lblDummyTextForCRC32, "lblDummyTextForCRC32")
		Me.lblDummyTextForCRC32.Name = "lblDummyTextForCRC32"
		'
		'lblDummyTextForCRC16
		'
		resources.ApplyResources(Me.lblDummyTextForCRC16, "lblDummyTextForCRC16")
		Me.lblDummyTextForCRC16.Name = "lblDummyTextForCRC16"
		'
		'lblDummyTextForCRC8
		'
		resources.ApplyResources(Me.lblDummyTextForCRC8, "lblDummyTextForCRC8")
		Me.lblDummyTextForCRC8.Name = "lblDummyTextForCRC8"
		'
		'GroupCRCOrderSequence
		'
		Me.GroupCRCOrderSequence.BackColor = System.Drawing.Color.Aquamarine
		Me.GroupCRCOrderSequence.Controls.Add(Me.optDataSeqMemory)
		Me.GroupCRCOrderSequence.Controls.Add(Me.optDataSeqInputFile)
		resources.ApplyResources(Me.GroupCRCOrderSequence, "GroupCRCOrderSequence")
		Me.GroupCRCOrderSequence.Name = "GroupCRCOrderSequence"
		Me.GroupCRCOrderSequence.TabStop = False
		'
		'optDataSeqMemory
		'
		resources.ApplyResources(Me.optDataSeqMemory, "optDataSeqMemory")
		Me.optDataSeqMemory.Name = "optDataSeqMemory"
		Me.optDataSeqMemory.UseVisualStyleBackColor = True
		'
		'optDataSeqInputFile
		'
		resources.ApplyResources(Me.optDataSeqInputFile, "optDataSeqInputFile")
		Me.optDataSeqInputFile.Checked = True
		Me.optDataSeqInputFile.Name = "optDataSeqInputFile"
		Me.optDataSeqInputFile.TabStop = True
		Me.optDataSeqInputFile.UseVisualStyleBackColor = True
		'
		'Form1
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
		Me.Controls.Add(Me.GroupCRCOrderSequence)
		Me.Controls.Add(Me.lblDummyTextForCRC8)
		Me.Controls.Add(Me.lblDummyTextForCRC16)
		Me.Controls.Add(Me.lblDummyTextForCRC32)
		Me.Controls.Add(Me.groupCRCSelection)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.btnCopyDisplay)
		Me.Controls.Add(Me.btnClearDisplay)
		Me.Controls.Add(Me.Panel4)
		Me.Controls.Add(Me.Panel3)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.richtextboxCRCxxTable)
		Me.Name = "Form1"
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.Panel3.ResumeLayout(False)
		Me.Panel3.PerformLayout()
		Me.groupCommonCRCOption.ResumeLayout(False)
		Me.Panel4.ResumeLayout(False)
		Me.Panel4.PerformLayout()
		Me.groupCRCSelection.ResumeLayout(False)
		Me.groupCRCSelection.PerformLayout()
		Me.GroupCRCOrderSequence.ResumeLayout(False)
		Me.GroupCRCOrderSequence.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtboxCRCxxPoly As System.Windows.Forms.TextBox
	Friend WithEvents txtboxCRCxxDataStream As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents btnGenCRC32Table As System.Windows.Forms.Button
	Friend WithEvents txtboxCRCxxResult As System.Windows.Forms.TextBox
	Friend WithEvents lblCRCResultType As System.Windows.Forms.Label
	Friend WithEvents btnCalc As System.Windows.Forms.Button
	Friend WithEvents richtextboxCRCxxTable As System.Windows.Forms.RichTextBox
	Friend WithEvents chkboxReverseDataIn As System.Windows.Forms.CheckBox
	Friend WithEvents chkboxRevCRCResultB4Xor As System.Windows.Forms.CheckBox
	Friend WithEvents btnSetCRCType0 As System.Windows.Forms.Button
	Friend WithEvents optInputAscii As System.Windows.Forms.RadioButton
	Friend WithEvents optInputHex As System.Windows.Forms.RadioButton
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtboxInitValue As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtboxFinalCRCxxXor As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnSetCRCType5 As System.Windows.Forms.Button
    Friend WithEvents btnSetCRCType2 As System.Windows.Forms.Button
    Friend WithEvents btnSetCRCType8 As System.Windows.Forms.Button
    Friend WithEvents btnSetCRCType3 As System.Windows.Forms.Button
    Friend WithEvents btnSetCRCType6 As System.Windows.Forms.Button
    Friend WithEvents btnSetCRCType1 As System.Windows.Forms.Button
    Friend WithEvents btnSetCRCType7 As System.Windows.Forms.Button
    Friend WithEvents btnSetCRCType4 As System.Windows.Forms.Button
	Friend WithEvents optInputFile As System.Windows.Forms.RadioButton
	Friend WithEvents btnClearDisplay As System.Windows.Forms.Button
	Friend WithEvents btnCopyDisplay As System.Windows.Forms.Button
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents groupCommonCRCOption As System.Windows.Forms.GroupBox
	Friend WithEvents btnAbout As System.Windows.Forms.Button
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents groupCRCSelection As System.Windows.Forms.GroupBox
	Friend WithEvents optCRC32 As System.Windows.Forms.RadioButton
	Friend WithEvents optCRC16 As System.Windows.Forms.RadioButton
	Friend WithEvents optCRC8 As System.Windows.Forms.RadioButton
    Friend WithEvents btnSetCRCType9 As System.Windows.Forms.Button
	Friend WithEvents lblDummyTextForCRC32 As System.Windows.Forms.Label
	Friend WithEvents lblDummyTextForCRC16 As System.Windows.Forms.Label
	Friend WithEvents lblDummyTextForCRC8 As System.Windows.Forms.Label
	Friend WithEvents lblCRCHashCN As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents GroupCRCOrderSequence As System.Windows.Forms.GroupBox
	Friend WithEvents optDataSeqMemory As System.Windows.Forms.RadioButton
	Friend WithEvents optDataSeqInputFile As System.Windows.Forms.RadioButton
End Class
