' Builds one temporary data file for checksum calculation by concatenating, in list order, the
' bytes of every segment checked in chklistboxSegBIN. Each checked item's text is parsed for a hex
' low-high address range and a checksum size. The range and the item index then name a per-segment
' file in TempFolder, and each such file is copied byte by byte into DataForChksumsCalc.tmp. The
' function returns True only after all segment files are copied; it shows a message and returns
' False when no segment is checked or a segment file is missing.
Option Strict Off
Option Explicit On
Partial Public Class frmAsciiHex
	Inherits System.Windows.Forms.Form
#Region "Chksums Data File Setup verification"

	Private Function BuildChksumsDataFile() As Boolean
        'chklistboxSegBin   segments selected for checksums calc
		Dim I, TmpJ, J, ChkByteCount As Integer
		Dim ChkLoAdrs, ChkHiAdrs As Integer
		Dim TmpStart, TmpEnd As Integer
		Dim TmpField, TmpStr As String
		Dim fpChksumsData As System.IO.FileStream
		Dim StrPart(), FnSegDat As String
		Dim SegTbl(,) As Integer
		Dim ChkByte(4) As Byte
		Dim BoEOF As Boolean

		BuildChksumsDataFile = False
		TmpJ = 0
		' Each row holds the low address, high address, checksum size and list index of one
		' checked item; rows 0 to 50 allow at most 51 checked segments.
		ReDim SegTbl(50, 3)
		For I = 0 To chklistboxSegBIN.Items.Count - 1
			If chklistboxSegBIN.GetItemCheckState(I) = System.Windows.Forms.CheckState.Checked Then
                TmpStr = chklistboxSegBIN.GetItemText(chklistboxSegBIN.Items.Item(I))
                'read segment Lo -Addrs
				TmpStart = InStr(TmpStr, ":") + 1
				TmpEnd = InStr(TmpStr, ";") - 1
				TmpField = Mid(TmpStr, TmpStart, TmpEnd - TmpStart + 1)
				TmpField = TmpField.Replace("h", "")
				StrPart = TmpField.Split("-"c)
				ChkLoAdrs = Convert.ToInt32(Trim(StrPart(0)), 16) : ChkHiAdrs = Convert.ToInt32(Trim(StrPart(1)), 16)
                'read segment checksums size
				TmpStart = InStr(TmpStr, "Size:") + Len("Size:")
				TmpEnd = Len(TmpStr)
				TmpField = Trim(Mid(TmpStr, TmpStart, TmpEnd - TmpStart + 1))
				TmpField = TmpField.Replace("h", "")
				ChkByteCount = Convert.ToInt32(TmpField, 16)

				SegTbl(TmpJ, 0) = ChkLoAdrs : SegTbl(TmpJ, 1) = ChkHiAdrs
				SegTbl(TmpJ, 2) = ChkByteCount : SegTbl(TmpJ, 3) = I
				TmpJ = TmpJ + 1
			End If
		Next
		If TmpJ = 0 Then
            TmpStr = " 请点选 Segment  !" & vbCrLf & vbCrLf
            TmpStr = TmpStr & " Please select segment(s) !"
			MsgBox(TmpStr, MsgBoxStyle.Critical, "告示 Warning")
			Exit Function
		Else
            ' Any old output file is deleted first because FileMode.CreateNew fails if the file
            ' already exists.
            TmpStr = TempFolder & "\DataForChksumsCalc.tmp"
			If System.IO.File.Exists(TmpStr) Then
				System.IO.File.Delete(TmpStr)
			End If
			fpChksumsData = New System.IO.FileStream(TmpStr, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write)

            DisplayStr(vbCrLf & Space(2) & "------ Checksums 数据 Data ------")
			For J = 0 To TmpJ - 1
				ChkLoAdrs = SegTbl(J, 0) : ChkHiAdrs = SegTbl(J, 1)
				' The segment file name is S, then the list index with Str's leading space
				' trimmed, a space, and both addresses in 8 hex digits, e.g. "S3
				' 00000000-00007FFF".
				FnSegDat = TempFolder & "\S" & Trim(Str(SegTbl(J, 3))) & " " & ChkLoAdrs.ToString("X8") & "-" & ChkHiAdrs.ToString("X8")
                If Dir(FnSegDat) = "" Then
                    ' The output is closed before returning False, so the bytes copied so far stay
                    ' in the temp file.
                    fpChksumsData.Close()
                    TmpStr = "Cannot find Segment file: " & FnSegDat & vbCrLf
                    TmpStr = TmpStr & "Please rebuild the Segment Data file!" & vbCrLf
                    TmpStr = TmpStr & "Operation Aborted !" & vbCrLf & vbCrLf
                    TmpStr = TmpStr & "找不到细分文件: " & FnSegDat & vbCrLf
                    TmpStr = TmpStr & "请重建细分数据文件!" & vbCrLf
                    TmpStr = TmpStr & "行动取消 !" & vbCrLf
                    MsgBox(TmpStr, MsgBoxStyle.Critical, "Warning 警告")
                    Exit Function
                End If
                ' Resets the segment file's attributes to normal before it is opened.
                SetAttr(FnSegDat, vbNormal)
                Dim fp As System.IO.FileStream = New System.IO.FileStream(FnSegDat, System.IO.FileMode.Open, System.IO.FileAccess.Read)

                BoEOF = True
				Do While BoEOF = True
					Try
						' ReadByte returns -1 at end of file, and storing that in a Byte raises
						' OverflowException, which ends the copy of this segment.
						ChkByte(0) = fp.ReadByte()
                    Catch ex1 As System.IO.EndOfStreamException
                        BoEOF = False : Exit Do
					Catch ex2 As System.OverflowException
                        BoEOF = False : Exit Do
                    End Try
                    fpChksumsData.WriteByte(ChkByte(0))
                Loop
                fp.Close()
                fp.Dispose()
            Next
            DisplayStr(vbCrLf & "**** 完结生成校验和文件 **** End of Making Checksums File *****")

            fpChksumsData.Close()
			BuildChksumsDataFile = True
		End If
	End Function
#End Region
End Class
