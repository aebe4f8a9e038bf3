' Edits, saves and reloads a BIN header layout kept in lvBinHeader as rows of name, byte length
' and encoded data, with each row's data form chosen by a group of options. The update button
' checks the edit boxes and encodes the data by its option into the selected row: braces for
' ASCII, parentheses for checksums, an "@" prefix for segment fields and bare hex otherwise.
' Loading reads the rows back from "%ConfigItem" lines in a .BFmt text file and decodes the first
' row into the edit boxes; saving writes them out in list order. FN_BINFmt and BINFmtDir carry the
' last file and folder between load and save. Generating output first asks for confirmation when
' any row holds checksum data.
Imports System.IO
Partial Public Class frmAsciiHex
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' All checks run before the selected row is looked up, so with no row selected nothing changes
	''' even when the input is valid. The length column keeps the text as typed, not the parsed
	''' number.
	''' </summary>
	Private Sub btnBINItemUpdate_Click(sender As Object, e As EventArgs) Handles btnBINItemUpdate.Click
		Dim ItemIdx As Integer, LBINBItems As Integer
		Dim BItemName As String, BItemByteLen As Integer
		Dim sBINBLen As String, sBINData As String
		BItemName = txtBINItemName.Text
		sBINBLen = txtBINItemByteLen.Text
		sBINData = txtBINItemData.Text
		' The "0" prefix lets an empty box parse as 0 and leaves digits intact ("12" becomes
		' "012", which is 12), while a sign or any other text fails the parse.
		If Not Integer.TryParse("0" + sBINBLen, BItemByteLen) Then
			MsgBox("Please enter the Byte length as a number!", MsgBoxStyle.Critical, "Warning")
			Exit Sub
		End If
		If BItemName = "" Then
			MsgBox("Please enter the Item name!", MsgBoxStyle.Critical, "Warning")
			Exit Sub
		End If
		If optBinAscii.Checked = True Then
			' ASCII text may be shorter than the byte length but not longer, and it is checked
			' before padding.
			If Len(sBINData) > BItemByteLen Then
				MsgBox("Ascii bytes is more than" + Str(BItemByteLen) + " bytes!", MsgBoxStyle.Critical, "Warning")
				Exit Sub
			End If
			' Padding with spaces and then cutting to the length gives exactly BItemByteLen
			' characters: for length 4, "AB" becomes "{AB  }".
			sBINData = sBINData + Space(BItemByteLen)
			sBINData = "{" + Mid(sBINData, 1, BItemByteLen) + "}"
		ElseIf optCheckSums.Checked = True Then
			' Checksum data is taken as two characters per byte and must match exactly, so for
			' length 2 it must be 4 characters.
			If Len(sBINData) > (BItemByteLen * 2) Then
				MsgBox("Checksums bytes is more than" + Str(BItemByteLen) + " bytes!", MsgBoxStyle.Critical, "Warning")
				Exit Sub
			ElseIf Len(sBINData) < (BItemByteLen * 2) Then
				MsgBox("Checksums bytes is less than" + Str(BItemByteLen) + " bytes!", MsgBoxStyle.Critical, "Warning")
				Exit Sub
			End If
			sBINData = "(" + sBINData + ")"
		ElseIf optBinSegCount.Checked = True Then
			sBINData = "@" + sBINData
		ElseIf optBinSegAddress.Checked = True Then
			sBINData = "@" + sBINData
		ElseIf optBinSegSize.Checked = True Then
			sBINData = "@" + sBINData
		Else
			' Replace removes every "0x" and every lowercase "h" anywhere in the text, not only at
			' its start or end.
			sBINData = sBINData.Replace("0x", "")
			sBINData = sBINData.Replace("h", "")
			' Empty data becomes "00" and a single digit gains a leading zero, and the result is
			' shown in the box: "0x5" becomes "5" and then "05", which passes for length 1.
			If sBINData = "" Then
				sBINData = "00" + sBINData
				txtBINItemData.Text = sBINData
			ElseIf sBINData.Length = 1 Then
				sBINData = "0" + sBINData
				txtBINItemData.Text = sBINData
			End If
			' After padding, hex data must also be exactly two characters per byte.
			If Len(sBINData) > (BItemByteLen * 2) Then
				MsgBox("Hex-BCD bytes is more than" + Str(BItemByteLen) + " bytes!", MsgBoxStyle.Critical, "Warning")
				Exit Sub
			ElseIf Len(sBINData) < (BItemByteLen * 2) Then
				MsgBox("Hex-BCD bytes is less than" + Str(BItemByteLen) + " bytes!", MsgBoxStyle.Critical, "Warning")
				Exit Sub
			End If
		End If
		' The first selected row, scanning from the top, is the one updated.
		LBINBItems = lvBinHeader.Items.Count - 1
		ItemIdx = 0
		While ItemIdx <= LBINBItems
			If lvBinHeader.Items.Item(ItemIdx).Selected = True Then Exit While
			ItemIdx = ItemIdx + 1
		End While
		If ItemIdx > LBINBItems Then Exit Sub
		lvBinHeader.Items.Item(ItemIdx).SubItems(0).Text = BItemName
		lvBinHeader.Items.Item(ItemIdx).SubItems(1).Text = sBINBLen
		lvBinHeader.Items.Item(ItemIdx).SubItems(2).Text = sBINData
		lvBinHeader.Items.Item(ItemIdx).Selected = True
		lvBinHeader.Items.Item(ItemIdx).Focused = True
		lvBinHeader.Focus()
	End Sub

	''' <summary>
	''' Scans from the end, so with several rows selected only the last selected one is removed.
	''' </summary>
	Private Sub btnBinHeaderDeleteItem_Click(sender As Object, e As EventArgs) Handles btnBinHeaderDeleteItem.Click
		Dim ISel As Integer, LVLen As Integer
		LVLen = lvBinHeader.Items.Count - 1
		ISel = LVLen
		While ISel >= 0
			If lvBinHeader.Items.Item(ISel).Selected = True Then
				lvBinHeader.Items.Item(ISel).Remove()
				Exit While
			End If
			ISel = ISel - 1
		End While

		' After removal ISel indexes the row that followed; if the last row was removed, it is
		' clamped to the new last row. With 3 rows, removing index 2 selects index 1. With nothing
		' selected ISel ends at -1, and an emptied list also gives -1, so both exit.
		LVLen = lvBinHeader.Items.Count - 1
		If ISel > LVLen Then ISel = LVLen
		If ISel < 0 Then Exit Sub
		lvBinHeader.Items.Item(ISel).Selected = True
		lvBinHeader.Items.Item(ISel).Focused = True
		lvBinHeader.Focus()
	End Sub

	Private Sub btnLoadBinHeaderFile_Click(sender As Object, e As EventArgs) Handles btnLoadBinHeaderFile.Click
		Dim FnStr As String
		' The mFA_s fields set up the dialog used by mFA_sGetFileName, and an empty name returned
		' is treated as a cancel.
		If BINFmtDir = "" Then BINFmtDir = CurDir()
		mFA_sDialogTitle = "Load BIN Header configuration"
		mFA_sDialogFilter = "BIN Header file(*.BFmt)|*.BFmt"
		mFA_sDialogDefaultExt = "BFmt"
		mFA_sDialogInitDirectory = BINFmtDir
		mFA_sDialogDefaultFileName = ""
		FnStr = mFA_sGetFileName(OpenFileDialog1)
		If FnStr = "" Then Exit Sub

		LoadBinHeaderFormat(FnStr)
	End Sub
	Private Sub LoadBinHeaderFormat(ByVal BinConfigFN As String)
		Dim ItemStr As String, TmpItem As String
		Dim BINCfgName As String, BINCfgValue As String
		Dim SlashPos As Integer, sReader As StreamReader
		Dim IsBinHd As Boolean = False, HeaderItemNum As Integer = 0
		If BinConfigFN = "" Then Exit Sub
		' Clearing comes before reading, so the list holds only this file's rows.
		BinHeaderClearAll()
		FN_BINFmt = BinConfigFN
		' BINFmtDir becomes the folder part of the path, so the next load or save dialog opens
		' there.
		SlashPos = FN_BINFmt.LastIndexOf(Path.DirectorySeparatorChar)
		BINFmtDir = Trim(Microsoft.VisualBasic.Left(FN_BINFmt, SlashPos))
		sReader = New StreamReader(FN_BINFmt)
		Do While Not sReader.EndOfStream
			Try
				ItemStr = sReader.ReadLine()
				' Only lines starting with "%" are read; blank lines, such as the " " lines save
				' writes, are skipped.
				If Mid(ItemStr, 1, 1) = "%" Then
					' The name is the text before the first "=" and the value is everything after
					' it, so later "=" signs stay in the value.
					BINCfgName = Trim(ItemStr.Split("="c)(0))
					BINCfgValue = Trim(ItemStr.Split({"="c}, 2)(1))
					' A trailing "//" remark is cut off the value, measured from the last "//", unless
					' that stands inside an ASCII item's braces.
					SlashPos = BINCfgValue.LastIndexOf("//")
					If SlashPos > BINCfgValue.LastIndexOf("}") Then
						BINCfgValue = Trim(Microsoft.VisualBasic.Left(BINCfgValue, SlashPos))
					End If
					' Names and values are compared case-sensitively, and unknown names are
					' ignored.
					Select Case BINCfgName
						Case "%FileType"
							If BINCfgValue = "WT BIN Header Configuration" Then
								IsBinHd = True
							End If
						' Both keys set the same box with opposite meanings, and the last one read
						' wins. Save writes only SizeCountFromOne.
						Case "%SizeCountFromOne"
							If BINCfgValue = "True" Then
								chkboxBINSizeCountFrom1.Checked = True
							Else
								chkboxBINSizeCountFrom1.Checked = False
							End If
						Case "%SizeCountFromZero"
							If BINCfgValue = "True" Then
								chkboxBINSizeCountFrom1.Checked = False
							Else
								chkboxBINSizeCountFrom1.Checked = True
							End If
						Case "%ConfigItem"
							' Fields are split on commas, and the data field takes the rest of the
							' line, so only a comma inside a name shifts the fields.
							lvBinHeader.Items.Add(Trim(BINCfgValue.Split(","c)(0)))
							' The new row is the last one, and its sub items are added in the
							' order name, length, data, which become columns 0, 1 and 2.
							HeaderItemNum = lvBinHeader.Items.Count - 1
							lvBinHeader.Items.Item(HeaderItemNum).SubItems.Add(Trim(BINCfgValue.Split(","c)(1)))
							lvBinHeader.Items.Item(HeaderItemNum).SubItems.Add(Trim(BINCfgValue.Split({","c}, 3)(2)))
					End Select
				End If
			Catch ex As Exception
				' Any exception while reading or splitting a line ends the loop, and rows added so
				' far stay. For example, a "%" line with no "=" fails at the second split.
				Exit Do
			End Try
		Loop
		sReader.Close()
		CheckedSelectBINHeader(True)
		If lvBinHeader.Items.Count = 0 Then Exit Sub
		' The first row is selected and copied into the edit boxes.
		lvBinHeader.Items.Item(0).Selected = True
		lvBinHeader.Focus()
		txtBINItemName.Text = lvBinHeader.Items.Item(0).SubItems(0).Text
		txtBINItemByteLen.Text = lvBinHeader.Items.Item(0).SubItems(1).Text

		ItemStr = lvBinHeader.Items.Item(0).SubItems(2).Text
		' Hex rows have no "@" and pass through unchanged; segment rows become their label without
		' the "@".
		TmpItem = ItemStr.Replace("@", "")
		' Setting an option fires its CheckedChanged handler and that of the option it replaces,
		' which rewrite or clear the box, so the text goes in after the option. ASCII and checksum
		' data lose only their outer marks.
		BINCfgName = Mid(ItemStr, 1, 1)
		If BINCfgName = "{" Then
			' Mid from position 2 for Len-2 characters drops the first and last marks: "{AB  }"
			' gives "AB  ", keeping the padding spaces.
			TmpItem = Mid(ItemStr, 2, Len(ItemStr) - 2)
			optBinAscii.Checked = True
		ElseIf BINCfgName = "(" Then
			TmpItem = Trim(Mid(ItemStr, 2, Len(ItemStr) - 2))
			optCheckSums.Checked = True
		ElseIf BINCfgName = "@" Then
			' Only these two exact labels pick their options; any other "@" value selects Segment
			' Size.
			If ItemStr = "@No. Of Segment" Then
				optBinSegCount.Checked = True
			ElseIf ItemStr = "@Segment Address" Then
				optBinSegAddress.Checked = True
			Else
				optBinSegSize.Checked = True
			End If
		Else
			optBinHex_BCD.Checked = True
		End If
		txtBINItemData.Text = TmpItem

	End Sub

	''' <summary>
	''' Writes the file-type and size-count lines, then one "%ConfigItem" line per row in list
	''' order, which is the order the loader adds them back.
	''' </summary>
	Private Sub btnSaveBinHeaderFile_Click(sender As Object, e As EventArgs) Handles btnSaveBinHeaderFile.Click
		Dim BinHeaderConfigFile As StreamWriter, ItemStr As String, FnStr As String = ""
		Dim SlashPos As Integer, HeaderItemNum As Integer, ItemIdx As Integer
		Dim HeaderItemName As String, HeaderItemByteLen As String, HeaderItemData As String
		If BINFmtDir = "" Then BINFmtDir = CurDir()
		' With no "\" in FN_BINFmt, LastIndexOf gives -1 and SlashPos 0, so the test always holds
		' and the whole string is suggested as the file name.
		SlashPos = FN_BINFmt.LastIndexOf("\") + 1
		If SlashPos >= 0 Then FnStr = Trim(Microsoft.VisualBasic.Right(FN_BINFmt, Len(FN_BINFmt) - SlashPos))

		SaveFileDialog1.Title = "Save BIN Header sconfiguration"
		SaveFileDialog1.Filter = "BIN Header file(*.BFmt)|*.BFmt"
		SaveFileDialog1.InitialDirectory = BINFmtDir
		SaveFileDialog1.FileName = FnStr
		' A cancel leaves FN_BINFmt and the file untouched.
		If (SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK) Then Exit Sub

		FN_BINFmt = SaveFileDialog1.FileName
		BinHeaderConfigFile = New StreamWriter(FN_BINFmt)
		ItemStr = "%FileType=WT BIN Header Configuration"
		BinHeaderConfigFile.WriteLine(ItemStr)
		' These " " lines don't start with "%", so the loader skips them.
		BinHeaderConfigFile.WriteLine(" ")

		If chkboxBINSizeCountFrom1.Checked Then
			ItemStr = "%SizeCountFromOne=True"
		Else
			ItemStr = "%SizeCountFromOne=False"
		End If
		BinHeaderConfigFile.WriteLine(ItemStr)
		BinHeaderConfigFile.WriteLine(" ")

		HeaderItemNum = lvBinHeader.Items.Count - 1
		For ItemIdx = 0 To HeaderItemNum
			HeaderItemName = lvBinHeader.Items.Item(ItemIdx).SubItems(0).Text
			HeaderItemByteLen = lvBinHeader.Items.Item(ItemIdx).SubItems(1).Text
			' Data is written as stored, already wrapped or prefixed by the update button, so the
			' loader can tell its form from the first character.
			HeaderItemData = lvBinHeader.Items.Item(ItemIdx).SubItems(2).Text
			ItemStr = "%ConfigItem=" + HeaderItemName + "," + HeaderItemByteLen + "," + HeaderItemData
			BinHeaderConfigFile.WriteLine(ItemStr)
		Next

		BinHeaderConfigFile.Close()

	End Sub

	''' <summary>
	''' Runs on uncheck as well as check. It clears only the three segment labels, so leaving a
	''' segment option doesn't leave its label as data, while typed hex or ASCII text is kept.
	''' </summary>
	Private Sub optBinHex_BCD_CheckedChanged(sender As Object, e As EventArgs) Handles optBinHex_BCD.CheckedChanged
		txtBINItemData.Enabled = True
		If (txtBINItemData.Text = "No. Of Segment") Or (txtBINItemData.Text = "Segment Address") Or (txtBINItemData.Text = "Segment Size") Then
			txtBINItemData.Text = ""
		End If
	End Sub

	Private Sub optBinAscii_CheckedChanged(sender As Object, e As EventArgs) Handles optBinAscii.CheckedChanged
		txtBINItemData.Enabled = True
		If (txtBINItemData.Text = "No. Of Segment") Or (txtBINItemData.Text = "Segment Address") Or (txtBINItemData.Text = "Segment Size") Then
			txtBINItemData.Text = ""
		End If
	End Sub

	Private Sub optCheckSums_CheckedChanged(sender As Object, e As EventArgs) Handles optCheckSums.CheckedChanged
		txtBINItemData.Enabled = True
		If (txtBINItemData.Text = "No. Of Segment") Or (txtBINItemData.Text = "Segment Address") Or (txtBINItemData.Text = "Segment Size") Then
			txtBINItemData.Text = ""
		End If
		' The checksum button is shown only while this option is checked; the handler also runs on
		' uncheck and hides it then.
		If optCheckSums.Checked Then
			btnCalcChksums.Visible = True
		Else
			btnCalcChksums.Visible = False
		End If
	End Sub

	''' <summary>
	''' Runs when this option is unchecked too, writing the label again; the handlers of the
	''' non-segment options then clear it.
	''' </summary>
	Private Sub optBinSegCount_CheckedChanged(sender As Object, e As EventArgs) Handles optBinSegCount.CheckedChanged
		txtBINItemData.Enabled = False
		txtBINItemData.Text = "No. Of Segment"
	End Sub

	Private Sub optBinSegAddress_CheckedChanged(sender As Object, e As EventArgs) Handles optBinSegAddress.CheckedChanged
		txtBINItemData.Enabled = False
		txtBINItemData.Text = "Segment Address"
	End Sub

	Private Sub optBinSegSize_CheckedChanged(sender As Object, e As EventArgs) Handles optBinSegSize.CheckedChanged
		txtBINItemData.Enabled = False
		txtBINItemData.Text = "Segment Size"
	End Sub

	''' <summary>
	''' The first selected item decides for the whole list: if it is unchecked, all items are
	''' checked, otherwise all are unchecked.
	''' </summary>
	Private Sub chklistboxSegBIN_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles chklistboxSegBIN.MouseDoubleClick
		Dim LenSegBIN As Integer, ItemIdx As Integer
		LenSegBIN = chklistboxSegBIN.Items.Count - 1
		If LenSegBIN < 0 Then Exit Sub
		For ItemIdx = 0 To LenSegBIN
			If chklistboxSegBIN.GetSelected(ItemIdx) Then
				If chklistboxSegBIN.GetItemCheckState(ItemIdx) = CheckState.Unchecked Then
					CheckedSelectSegmentBIN(True)
				Else
					CheckedSelectSegmentBIN(False)
				End If
				Exit For
			End If
		Next
	End Sub

	''' <summary>
	''' Applies one state to every item; on an empty list the loop doesn't run.
	''' </summary>
	Private Sub CheckedSelectSegmentBIN(ByVal boChkStatus As Boolean)
		Dim LenSegBIN As Integer, ItemIdx As Integer
		Dim ChkStatus As Integer
		LenSegBIN = chklistboxSegBIN.Items.Count - 1
		If boChkStatus Then
			ChkStatus = CheckState.Checked
		Else
			ChkStatus = CheckState.Unchecked
		End If
		For ItemIdx = 0 To LenSegBIN
			chklistboxSegBIN.SetItemCheckState(ItemIdx, ChkStatus)
		Next
	End Sub

	''' <summary>
	''' Rows are swapped by copying the three sub item texts, not by moving ListViewItem objects,
	''' and the selection then follows to the new position.
	''' </summary>
	Private Sub btnBinHeaderMoveUp_Click(sender As Object, e As EventArgs) Handles btnBinHeaderMoveUp.Click
		Dim LVLen As Integer, ISel As Integer
		Dim SelName As String, SelBLen As String, SelBData As String
		LVLen = lvBinHeader.Items.Count - 1
		ISel = 0
		While ISel <= LVLen
			If lvBinHeader.Items.Item(ISel).Selected = True Then Exit While
			ISel = ISel + 1
		End While
		' With no selection ISel is LVLen+1; with the top row selected there is nowhere to move.
		' In both cases only focus is set.
		If (ISel > LVLen) Or (ISel = 0) Then
			lvBinHeader.Focus()
			Exit Sub
		End If
		SelName = lvBinHeader.Items(ISel).SubItems(0).Text
		SelBLen = lvBinHeader.Items(ISel).SubItems(1).Text
		SelBData = lvBinHeader.Items(ISel).SubItems(2).Text

		lvBinHeader.Items.Item(ISel).SubItems(0).Text = lvBinHeader.Items(ISel - 1).SubItems(0).Text
		lvBinHeader.Items.Item(ISel).SubItems(1).Text = lvBinHeader.Items(ISel - 1).SubItems(1).Text
		lvBinHeader.Items.Item(ISel).SubItems(2).Text = lvBinHeader.Items(ISel - 1).SubItems(2).Text
		ISel = ISel - 1
		lvBinHeader.Items.Item(ISel).SubItems(0).Text = SelName
		lvBinHeader.Items.Item(ISel).SubItems(1).Text = SelBLen
		lvBinHeader.Items.Item(ISel).SubItems(2).Text = SelBData

		lvBinHeader.Items.Item(ISel).Selected = True
		lvBinHeader.Items.Item(ISel).Focused = True
		lvBinHeader.Focus()
	End Sub

	Private Sub btnBinHeaderMoveDown_Click(sender As Object, e As EventArgs) Handles btnBinHeaderMoveDown.Click
		Dim LVLen As Integer, ISel As Integer
		Dim SelName As String, SelBLen As String, SelBData As String
		LVLen = lvBinHeader.Items.Count - 1
		ISel = 0
		While ISel <= LVLen
			If lvBinHeader.Items.Item(ISel).Selected = True Then Exit While
			ISel = ISel + 1
		End While
		' ISel >= LVLen covers the last row, no selection (ISel = LVLen+1) and an empty list,
		' where LVLen is -1.
		If ISel >= LVLen Then
			lvBinHeader.Focus()
			Exit Sub
		End If
		SelName = lvBinHeader.Items.Item(ISel).SubItems(0).Text
		SelBLen = lvBinHeader.Items.Item(ISel).SubItems(1).Text
		SelBData = lvBinHeader.Items.Item(ISel).SubItems(2).Text

		lvBinHeader.Items.Item(ISel).SubItems(0).Text = lvBinHeader.Items.Item(ISel + 1).SubItems(0).Text
		lvBinHeader.Items.Item(ISel).SubItems(1).Text = lvBinHeader.Items.Item(ISel + 1).SubItems(1).Text
		lvBinHeader.Items.Item(ISel).SubItems(2).Text = lvBinHeader.Items.Item(ISel + 1).SubItems(2).Text
		ISel = ISel + 1
		lvBinHeader.Items.Item(ISel).SubItems(0).Text = SelName
		lvBinHeader.Items.Item(ISel).SubItems(1).Text = SelBLen
		lvBinHeader.Items.Item(ISel).SubItems(2).Text = SelBData

		lvBinHeader.Items.Item(ISel).Selected = True
		lvBinHeader.Items.Item(ISel).Focused = True
		lvBinHeader.Focus()
	End Sub

	Private Sub btnGenBIN_Click(sender As Object, e As EventArgs) Handles btnGenBIN.Click
		' Output runs only when the check returns True.
		If CheckForAnyChksums() Then OutputBINDataToFile()
	End Sub

	''' <summary>
	''' Returns False for an empty list, so nothing is generated, and True when no row holds
	''' checksums. Otherwise it asks once, at the first checksum row, and returns whether OK was
	''' pressed.
	''' </summary>
	Private Function CheckForAnyChksums() As Boolean
		Dim LenSegBIN As Integer, itemIdx As Integer
		Dim ResultStr As String, BINSegData As String
		Dim YesNoKey As Integer
		LenSegBIN = lvBinHeader.Items.Count - 1
		CheckForAnyChksums = False
		If LenSegBIN < 0 Then Exit Function
		For itemIdx = 0 To LenSegBIN
			BINSegData = lvBinHeader.Items.Item(itemIdx).SubItems(2).Text
			' Checksum rows are recognised by the "(" the update button puts in front of their
			' data.
			If Mid(BINSegData, 1, 1) = "(" Then
				ResultStr = "Has the Checksums sum been updated ?" + vbCrLf
				ResultStr = ResultStr + "请勿忘更新校验和 !" + vbCrLf + vbCrLf
				ResultStr = ResultStr + "Continue?   继续?"
				YesNoKey = MsgBox(ResultStr, MsgBoxStyle.OkCancel, "Warning")
				If YesNoKey = vbOK Then
					Return True
				Else
					Return False
				End If
			End If
		Next
		Return True
	End Function

End Class
