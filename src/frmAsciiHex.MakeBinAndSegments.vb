' Builds a headered BIN file from address segments of a loaded S19/Hex image, and scans those
' files for the address pages they use. While records are read, InitSegmentationByFileData resets
' the segment state and UpdateHexFileSegmentAddr merges back-to-back records into segments. Each
' closed segment is written by CreateSegmentDataFile to a TempFolder file named "S<index>
' <start>-<end>". UseSegmentByDataFileOrder then lists the segments in the two checked list boxes.
' OutputBINDataToFile reads the checked BIN list entries back, writes the checked header rows, the
' segment count, each address and size, then the bytes of every segment file, plus an optional
' copy without the header.
Imports System.IO

Partial Public Class frmAsciiHex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as one pass: check inputs, ask for the output name, write the header fields, write the
    ''' segment table, then append the segment data. Each early Exit Sub before the save dialog
    ''' leaves no file behind.
    ''' </summary>
    Private Sub OutputBINDataToFile()
        Dim boEndOfData As Boolean
        Dim SegSizeInByte As Integer
        Dim S_Temp, NoHeaderBINFileName, NewBINFileName As String
        Dim NoHeaderFN As String
        NoHeaderFN = "NoHeader.tmp"
        Dim BINFilePtr, NoHeaderFilePtr As FileStream
        Dim i, j, k As Integer
        Dim LenBuf(4) As Byte
        Dim ItemName, ItemLenStr, FieldStr, SegSizeStr, SegFileName As String
        Dim n, m, p As Integer
        Dim RxTx As Byte
        ' Each row holds start, end, size and list index for one checked segment. Rows run 0 to
        ' 50, so at most 51 checked segments fit.
        Dim SegmentStartEnd(50, 3) As Integer
        Dim NoOfSegment As Integer
        Dim SegAddr, SegmentEndAddr As Integer

        ' Both a loaded data file and at least one listed segment are needed before anything else
        ' is checked.
        If ((Not FN_Load = "") And (chklistboxSegBIN.Items.Count >= 1)) Then
        Else
            S_Temp = " 请导入S19/Hex 文件 !" & vbCrLf & vbCrLf
            S_Temp = S_Temp & " Please Load the S19/Hex data file !"
            MsgBox(S_Temp, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "告示 Warning")
            Exit Sub
        End If

        ' The default output name comes from the loaded file's name, and ".bin" is added only when
        ' that name has no dot at all.
        If FN_BIN = "" Then
            BINDir = WorkAppDir
            FN_BIN = FN_Load
            If FN_BIN <> "" Then
                i = FN_BIN.LastIndexOf(".")
                If i < 0 Then FN_BIN = FN_BIN & ".bin"
            End If
        End If

        '-- Get all the Selected Segments to make BIN --
        NoOfSegment = 0
        m = chklistboxSegBIN.Items.Count - 1
        For i = 0 To m
            If chklistboxSegBIN.GetItemCheckState(i) = CheckState.Checked Then
                S_Temp = chklistboxSegBIN.GetItemText(chklistboxSegBIN.Items(i))
                ' Item text is parsed by position. Start and end are the hex text between the
                ' first ":" and the first ";", with "h" removed and split on "-". Size is the hex
                ' text after "Size:". For example, "…: 00001000h - 00001FFFh; Size: 1000h" gives
                ' 1000h, 1FFFh and 1000h.
                n = InStr(S_Temp, ":") + 1
                p = InStr(S_Temp, ";") - 1
                FieldStr = Mid(S_Temp, n, (p - n + 1))
                FieldStr = FieldStr.Replace("h", "")
                Dim StrPart() As String
                StrPart = FieldStr.Split("-"c)
                SegAddr = Convert.ToInt32(Trim(StrPart(0)), 16)
                SegmentEndAddr = Convert.ToInt32(Trim(StrPart(1)), 16)
                n = InStr(S_Temp, "Size:") + Len("Size:")
                p = Len(S_Temp)
                FieldStr = Trim(Mid(S_Temp, n, (p - n + 1)))
                FieldStr = FieldStr.Replace("h", "")
                SegSizeInByte = Convert.ToInt32(FieldStr, 16)

                SegmentStartEnd(NoOfSegment, 0) = SegAddr
                SegmentStartEnd(NoOfSegment, 1) = SegmentEndAddr
                SegmentStartEnd(NoOfSegment, 2) = SegSizeInByte
                ' The list index is kept because it is part of the segment temp file name rebuilt
                ' further down.
                SegmentStartEnd(NoOfSegment, 3) = i
                NoOfSegment = NoOfSegment + 1
            End If
        Next i

        If NoOfSegment = 0 Then
            S_Temp = " 请点选 Segment  !" & vbCrLf & vbCrLf
            S_Temp = S_Temp & " Please select segment(s) !"
            MsgBox(S_Temp, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "告示 Warning")
            Exit Sub
        End If

        '- Check the Config && Data --
        m = lvBinHeader.Items.Count - 1
        ' The header list must hold at least two rows, since m is the count minus one.
        If m < 1 Then
            S_Temp = " 请导入Bin 头信息" & vbCrLf & vbCrLf
            S_Temp = S_Temp & " Please input Header Configuration details !"
            MsgBox(S_Temp, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "告示 Warning")
            Exit Sub
        End If

        Dim SelItemNo As Integer
        SelItemNo = 0
        ' This only requires some row to be Selected. The rows actually written are the Checked
        ' ones in the loop further down.
        For i = 0 To m
            If lvBinHeader.Items(i).Selected = True Then
                SelItemNo = SelItemNo + 1
            End If
        Next i
        If SelItemNo = 0 Then
            S_Temp = " 请点选 Bin 定议 !" & vbCrLf & vbCrLf
            S_Temp = S_Temp & " Please select Bin configuration !"
            MsgBox(S_Temp, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "告示 Warning")
            Exit Sub
        End If

        '-- initialize the setting for save file dialog from load file --
        If BINDir = "" Then BINDir = CurDir()

        With SaveFileDialog1
            .Title = "Save Data to BIN format file"
            .Filter = "BIN File file(*.bin)|*.bin"
            .InitialDirectory = BINDir
            .FileName = FN_BIN
        End With

        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        S_Temp = SaveFileDialog1.FileName
        ' i becomes the 1-based position of the last separator, so the path splits around it. For
        ' example, "C:\out\app.bin" gives i = 7, BINDir "C:\out" and FN_BIN "app.bin".
        i = S_Temp.LastIndexOf(Path.DirectorySeparatorChar) + 1
        If i >= 0 Then
            BINDir = Trim(Mid(S_Temp, 1, i - 1))
            FN_BIN = Trim(Microsoft.VisualBasic.Right(S_Temp, Len(S_Temp) - i))
            If InStr(FN_BIN, ".") = 0 Then FN_BIN = FN_BIN & "bin"
        End If

        NewBINFileName = BINDir & "\" & FN_BIN
        NoHeaderFN = BINDir & "\" & NoHeaderFN

        i = NewBINFileName.LastIndexOf(".")
        ' Inserts " (No Header)" before the last dot, so "C:\out\app.bin" becomes "C:\out\app (No
        ' Header).bin".
        NoHeaderBINFileName = Mid(NewBINFileName, 1, i) & " (No Header)" & Mid(NewBINFileName, (i + 1), Len(NewBINFileName) - i)

        If File.Exists(NewBINFileName) Then File.Delete(NewBINFileName)

        '-- write to bin file --
        BINFilePtr = New FileStream(NewBINFileName, System.IO.FileMode.CreateNew, FileAccess.Write)

        ' Data without the header goes first to NoHeader.tmp in the output folder. It is copied to
        ' its final name only after the main BIN is closed.
        If File.Exists(NoHeaderFN) Then File.Delete(NoHeaderFN)
        NoHeaderFilePtr = New FileStream(NoHeaderFN, System.IO.FileMode.CreateNew, FileAccess.Write)

        DisplayStr(ControlChars.CrLf & "**** 开始生成 Bin 文件 **** Start of Making Bin File *****")
        m = lvBinHeader.Items.Count - 1

        ' ## <- and make the 4 byte segment address --
        Dim SegCountLen, SegAddrLen, SegSizeLen As Integer
        ' Each checked row's third column is written in its own form. A leading "{" means ASCII
        ' text, "(" means hex pairs after the bracket, and "@" is a placeholder that writes
        ' nothing. Anything else is read as hex pairs from the first character.
        For i = 0 To m
            If lvBinHeader.Items(i).Checked = True Then
                ItemName = lvBinHeader.Items(i).SubItems(0).Text
                ItemLenStr = lvBinHeader.Items(i).SubItems(1).Text
                FieldStr = Trim(lvBinHeader.Items(i).SubItems(2).Text)
                j = Convert.ToInt32(ItemLenStr)
                S_Temp = Mid(FieldStr, 1, 1)
                If S_Temp = "{" Then
                    j = j + 1
                    ' Character positions 2 to length+1 are written, so exactly ItemLenStr
                    ' characters after the "{" are emitted as their character codes.
                    For k = 2 To j
                        RxTx = Asc(Mid(FieldStr, k, 1))
                        BINFilePtr.WriteByte(RxTx)
                    Next k
                    S_Temp = "- " & ItemName & " = " & FieldStr & " ; Ascii 长度 Length: " & ItemLenStr
                    DisplayStr(S_Temp)
                ElseIf S_Temp = "(" Then
                    j = j * 2
                    ' k steps 2, 4, … up to 2×length, so each step reads one hex pair after the
                    ' bracket. For example, "(1A2B)" with length 2 writes 1Ah then 2Bh.
                    For k = 2 To j Step 2
                        S_Temp = Mid(FieldStr, k, 2)
                        RxTx = Convert.ToByte(S_Temp, 16)
                        BINFilePtr.WriteByte(RxTx)
                    Next k
                    S_Temp = "- " & ItemName & " = " & FieldStr & " ; Checksums 长度 Length: " & ItemLenStr
                    DisplayStr(S_Temp)
                ElseIf S_Temp = "@" Then
                    'make the Segment Address & No of segment, which require to skip reading the segment data when generating segment file --
                    Select Case FieldStr
                        ' Only the byte width is recorded here. The count, addresses and sizes are
                        ' written after every fixed header field, wherever the "@" rows sit in the
                        ' list. If an "@" row is unchecked its width stays 0 and nothing is
                        ' written for it.
                        Case "@No. Of Segment" : SegCountLen = j
                            S_Temp = "  - " & ItemName & " = " & FieldStr & " ; Segment 数点 counts 长度 Length: " & ItemLenStr
                            DisplayStr(S_Temp)
                        Case "@Segment Address" : SegAddrLen = j
                            S_Temp = "  - " & ItemName & " = " & FieldStr & " ; Segment 地址 Address 长度 Length: " & ItemLenStr
                            DisplayStr(S_Temp)
                        Case "@Segment Size" : SegSizeLen = j
                            S_Temp = "  - " & ItemName & " = " & FieldStr & " ; Segment 大小 Size 长度 Length: " & ItemLenStr
                            DisplayStr(S_Temp)
                    End Select
                Else '-- covert into Hex pair --
                    j = j * 2
                    ' Pairs are read from position 1, so "12AB" with length 2 writes 12h then ABh.
                    For k = 1 To j Step 2
                        S_Temp = Mid(FieldStr, k, 2)
                        RxTx = Convert.ToByte(S_Temp, 16)
                        BINFilePtr.WriteByte(RxTx)
                    Next k
                    S_Temp = "- " & ItemName & " = " & FieldStr & " ; Hex/BCD 长度 Length: " & ItemLenStr
                    DisplayStr(S_Temp)
                End If

            End If
        Next i

        'Make the set the "No. Of Segment  into bin " --
        FillLenBuf(LenBuf, NoOfSegment)
        ' Walking LenBuf down from the field width writes the low bytes of the value, most
        ' significant first. For example, count 3 with width 2 writes 00h 03h.
        For i = SegCountLen To 1 Step -1
            RxTx = LenBuf(i)
            BINFilePtr.WriteByte(RxTx)
        Next i
        DisplayStr("* Segment 数量 Number of Segment =" & Str(NoOfSegment))

        'Make the set the "Segment Address & Size  into bin " --
        For j = 0 To NoOfSegment - 1
            'Make the set the "Segment Address  into bin " --
            SegAddr = SegmentStartEnd(j, 0)
            FillLenBuf(LenBuf, SegAddr)
            ' Each segment gets an address field of SegAddrLen bytes followed by a size field of
            ' SegSizeLen bytes, in the order the segments were checked.
            For i = SegAddrLen To 1 Step -1
                RxTx = LenBuf(i)
                BINFilePtr.WriteByte(RxTx)
            Next i
            'Make the set the "Segment Size  into bin " --
            SegSizeInByte = SegmentStartEnd(j, 2)
            FillLenBuf(LenBuf, SegSizeInByte)
            For i = SegSizeLen To 1 Step -1
                RxTx = LenBuf(i)
                BINFilePtr.WriteByte(RxTx)
            Next i
            S_Temp = "* Seg index" & Str(j) & ": 地址 Addr="
            SegSizeStr = SegAddr.ToString("X8")
            ' The log text is cut to two hex digits per written byte, so it matches what went into
            ' the file.
            SegSizeStr = Microsoft.VisualBasic.Right(SegSizeStr, SegAddrLen * 2)
            S_Temp = S_Temp & SegSizeStr & "h, Size="
            SegSizeStr = SegSizeInByte.ToString("X8")
            SegSizeStr = Microsoft.VisualBasic.Right(SegSizeStr, SegSizeLen * 2)
            S_Temp = S_Temp & SegSizeStr & "h"
            DisplayStr(S_Temp)
        Next j

        ' Call the segment data according to the order from the Segment data file --
        DisplayStr(ControlChars.CrLf & Space(2) & "------ Segment 数据 Data ------")
        For j = 0 To NoOfSegment - 1
            SegAddr = SegmentStartEnd(j, 0)
            SegmentEndAddr = SegmentStartEnd(j, 1)
            ' The name must match what CreateSegmentDataFile produced: the list index, a space,
            ' then start and end as eight hex digits.
            SegFileName = TempFolder & "\S" & Trim(Str(SegmentStartEnd(j, 3))) & " " & SegAddr.ToString("X8") & "-" & SegmentEndAddr.ToString("X8")
            ' Dir returns an empty string when the file is not found. The run then stops after
            ' closing both streams and deleting NoHeader.tmp.
            If Dir(SegFileName, FileAttribute.Normal) = "" Then
                S_Temp = "Cannot find Segment file: " & SegFileName & vbCrLf
                S_Temp = S_Temp & "Please rebuild the Segment Data file!" & vbCrLf
                S_Temp = S_Temp & "Operation Aborted !" & vbCrLf & vbCrLf
                S_Temp = S_Temp & "找不到细分文件: " & SegFileName & vbCrLf
                S_Temp = S_Temp & "请重建细分数据文件!" & vbCrLf
                S_Temp = S_Temp & "行动取消 !" & vbCrLf
                MsgBox(S_Temp, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Warning 警告")
                BINFilePtr.Close()
                NoHeaderFilePtr.Close()
                File.Delete(NoHeaderFN)
                Exit Sub
            Else
                ' Attributes are set to Normal before the file is opened for reading.
                SetAttr(SegFileName, FileAttribute.Normal)
            End If
            Dim fp As FileStream
            fp = New FileStream(SegFileName, System.IO.FileMode.Open, FileAccess.Read)
            boEndOfData = True
            Do While boEndOfData
                Do
                    Try
                        ' FileStream.ReadByte returns -1 at end of file, and storing -1 in a Byte
                        ' raises OverflowException. That exception is what ends this copy, so the
                        ' inner Do copies the whole segment file and the outer loop runs once per
                        ' segment.
                        RxTx = fp.ReadByte()
                    Catch ex As System.IO.EndOfStreamException
                        boEndOfData = False
                        Exit Do
                    Catch ex As OverflowException
                        boEndOfData = False
                        Exit Do
                    Finally
                        ' nothing here.
                    End Try
                    ' Reached only after a successful read, since both catches leave the inner
                    ' loop first, so no byte is written for the end marker.
                    BINFilePtr.WriteByte(RxTx)
                    ' The checkbox is read per byte. The no-header file gets exactly the segment
                    ' data bytes, without the header or the segment table.
                    If chkboxGenNoHeaderBinFile.Checked = True Then NoHeaderFilePtr.WriteByte(RxTx)
                Loop
                S_Temp = "* Seg data" & Str(j) & ": "
                S_Temp = S_Temp & Microsoft.VisualBasic.Right(SegAddr.ToString("X8"), SegAddrLen * 2) & "h - "
                S_Temp = S_Temp & Microsoft.VisualBasic.Right(SegmentEndAddr.ToString("X8"), SegAddrLen * 2) & "h"
                DisplayStr(S_Temp)
            Loop
            fp.Close()
            fp.Dispose()
        Next j
        DisplayStr(ControlChars.CrLf & "**** 完结生成 Bin 文件 **** End of Making Bin File *****")
        BINFilePtr.Close()
        NoHeaderFilePtr.Close()

        If chkboxGenNoHeaderBinFile.Checked = True Then
            If File.Exists(NoHeaderBINFileName) Then
                ' If the existing no-header file has ReadOnly, Temporary or Archive set, the
                ' message is shown and the sub returns before the copy.
                k = System.IO.File.GetAttributes(NoHeaderBINFileName)
                If ((k And FileAttributes.ReadOnly) = FileAttributes.ReadOnly) _
                    = True Or ((k And FileAttributes.Temporary) = FileAttributes.Temporary) _
                    = True Or ((k And FileAttributes.Archive) = FileAttributes.Archive) = True Then
                    S_Temp = "文件 File: " & NoHeaderBINFileName & vbCrLf & vbCrLf
                    S_Temp = S_Temp & "这文件现时有其它软件运用，请先关闭后重试 !" & vbCrLf & vbCrLf
                    S_Temp = S_Temp & " This file is in use by other program, close the other program and try again !"
                    MsgBox(S_Temp, MsgBoxStyle.Exclamation, "Warning")
                    Exit Sub
                End If
                File.Delete(NoHeaderBINFileName)
            End If
            ' The final no-header file is made by copying the closed temp file, which is then
            ' deleted at the end.
            FileCopy(NoHeaderFN, NoHeaderBINFileName)
            System.IO.File.SetAttributes(NoHeaderBINFileName, FileAttributes.Normal)
            FileClose()
            S_Temp = "**** 生成无头文的BIN文件 - Generated No Header BIN File: "
            DisplayStr(S_Temp)
            S_Temp = "     " & NoHeaderBINFileName
            DisplayStr(S_Temp)
        End If
        Application.DoEvents()
        If File.Exists(NoHeaderFN) Then File.Delete(NoHeaderFN)
    End Sub

    ''' <summary>
    ''' Writes v as big-endian bytes into LenBuf(4) down to LenBuf(1), with LenBuf(0) left at zero.
    ''' For example, 00012345h gives LenBuf(4)=00h, (3)=01h, (2)=23h and (1)=45h. Negative values
    ''' keep their 32-bit two's complement digits from "X8".
    ''' </summary>
    Private Sub FillLenBuf(ByRef LenBuf() As Byte, ByVal v As Integer)
        Dim tmp As String
        tmp = v.ToString("X8")
        Array.Clear(LenBuf, 0, LenBuf.Length)
        LenBuf(4) = Convert.ToByte(Mid(tmp, 1, 2), 16)
        LenBuf(3) = Convert.ToByte(Mid(tmp, 3, 2), 16)
        LenBuf(2) = Convert.ToByte(Mid(tmp, 5, 2), 16)
        LenBuf(1) = Convert.ToByte(Mid(tmp, 7, 2), 16)
    End Sub

    ''' <summary>
    ''' Copies the Checked state of the first Selected row onto every row of the header list.
    ''' </summary>
    Private Sub lvBinHeader_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvBinHeader.MouseDoubleClick
        Dim i As Integer
        i = lvBinHeader.Items.Count - 1
        If i >= 0 Then
            ' The upper bound is evaluated once before the loop starts, so reusing i as the
            ' counter still visits every row.
            For i = 0 To i
                If lvBinHeader.Items(i).Selected = True Then
                    If lvBinHeader.Items(i).Checked = True Then
                        CheckedSelectBINHeader(True)
                    Else
                        CheckedSelectBINHeader(False)
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub CheckedSelectBINHeader(ByVal boChkStatus As Boolean)
        Dim i As Integer
        i = lvBinHeader.Items.Count - 1
        For i = 0 To i
            lvBinHeader.Items(i).Checked = boChkStatus
        Next
    End Sub

    Private Sub btnShowDisplayDialog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowDisplayDialog.Click
        ' The form is restored from minimized and given focus, so a window already open is brought
        ' back.
        FormDisplay.Show()
        FormDisplay.WindowState = Windows.Forms.FormWindowState.Normal
        FormDisplay.Focus()
    End Sub

    Private Sub btnCalcChksums_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalcChksums.Click
        Dim ChkLen As Integer
        ' The option buttons fix the checksum name and byte width. When none of the four listed
        ' options is checked, CRC32 with 4 bytes is used.
        If optChksums8BitSum.Checked = True Then
            ChkLen = 1
            txtBINItemName.Text = "SUM8"
        ElseIf optChksums16BitSum.Checked = True Then
            ChkLen = 2
            txtBINItemName.Text = "SUM16"
        ElseIf optCRC8.Checked = True Then
            ChkLen = 1
            txtBINItemName.Text = "CRC8"
        ElseIf optCRC16.Checked = True Then
            ChkLen = 2
            txtBINItemName.Text = "CRC16"
        Else
            ChkLen = 4
            txtBINItemName.Text = "CRC32"
        End If
        txtBINItemByteLen.Text = ChkLen

        ' The item data box is filled only when BuildChksumsDataFile reports success. Otherwise
        ' the name and length are set but the data is left as it was.
        If BuildChksumsDataFile() = True Then
            txtBINItemData.Text = GetBinHeaderCSums()
        End If
    End Sub

    ''' <summary>
    ''' Must run before the first UpdateHexFileSegmentAddr call. The current start and end are set
    ''' to the marker that the update method tests to know no segment is open yet.
    ''' </summary>
    Private Sub InitSegmentationByFileData()
        For i As Integer = 0 To SegmentationByHexFileStart.Length - 1
            SegmentationByHexFileStart(i) = -1
            SegmentationByHexFileEnd(i) = -1
        Next
        SegmentationByHexFileIdx = 0
        SegmentationCurrentAddrStart = &HFFFFFFFFF
        SegmentationCurrentAddrEnd = &HFFFFFFFFF
    End Sub

    ''' <summary>
    ''' Merges records by address. A record starting right after the current end extends the
    ''' segment. Otherwise the open segment is stored and written to a file, and a new one starts.
    ''' For example, with 1000h–100Fh open, a 16-byte record at 1010h extends the end to 101Fh. A
    ''' record at 2000h then closes 1000h–101Fh. The segment still open after the last record stays
    ''' only in the current fields.
    ''' </summary>
    Private Sub UpdateHexFileSegmentAddr(ByVal AddrStart As String, ByVal DataLen As Integer)
        If optPerHexFileOrder.Checked = False Then Exit Sub

        Dim nextAddr As Long
        Dim NewAddress As Long

        nextAddr = SegmentationCurrentAddrEnd + 1
        NewAddress = Convert.ToInt64(AddrStart, 16)
        If NewAddress = nextAddr Then
            SegmentationCurrentAddrEnd = nextAddr + DataLen - 1
        Else
            '--- close the current before opening another segment
            If SegmentationCurrentAddrStart <> &HFFFFFFFFF Then
                SegmentationByHexFileStart(SegmentationByHexFileIdx) = SegmentationCurrentAddrStart
                SegmentationByHexFileEnd(SegmentationByHexFileIdx) = SegmentationCurrentAddrEnd

                ' When the table is nearly full, the closed segment is still stored at the current
                ' slot, but no file is written and the index is not advanced, so later closes
                ' reuse that slot.
                If SegmentationByHexFileIdx >= SegmentationByHexFileStart.Length - 2 Then
                    DisplayStr(">> Warning: Segment record buffer is full, further segment will be ignore !!")
                Else
                    '--- build the segment S19 file --
                    CreateSegmentDataFile(SegmentationByHexFileIdx, SegmentationCurrentAddrStart, SegmentationCurrentAddrEnd)
                    SegmentationByHexFileIdx = SegmentationByHexFileIdx + 1
                End If
            End If

            SegmentationCurrentAddrStart = NewAddress
            SegmentationCurrentAddrEnd = NewAddress + DataLen - 1
        End If
    End Sub

    ''' <summary>
    ''' Writes the inclusive range, end − start + 1 bytes, of BufferApp. FileMode.CreateNew throws
    ''' if a file of that name already exists in TempFolder.
    ''' </summary>
    Private Sub CreateSegmentDataFile(ByVal Seg As Integer, ByVal SegStart As Integer, ByVal SegEnd As Integer)
        Dim tmp As String = TempFolder & "\S" & Trim(Str(Seg)) & " " & SegStart.ToString("X8") & "-" & SegEnd.ToString("X8")
        Dim fp As FileStream
        fp = New FileStream(tmp, System.IO.FileMode.CreateNew, FileAccess.Write)
        Dim RxTx As Byte
        Dim k As Integer
        ' The file name keeps the full addresses, but BufferApp is indexed with the addresses
        ' masked by IHC_nPageRangeMasked.
        SegStart = SegStart And IHC_nPageRangeMasked
        SegEnd = SegEnd And IHC_nPageRangeMasked
        For k = SegStart To SegEnd Step 1
            RxTx = BufferApp(k) And &HFF
            fp.WriteByte(RxTx)
        Next
        fp.Close()
    End Sub

    ''' <summary>
    ''' OutputBINDataToFile parses these item texts back, so their layout sets what it reads as
    ''' start, end and size.
    ''' </summary>
    Private Sub UseSegmentByDataFileOrder()
        Dim i As Integer
        Dim tmp, tmp1 As String
        Dim CountFrom As Integer
        If chkboxBINSizeCountFrom1.Checked = True Then
            CountFrom = 1
        Else
            CountFrom = 0
        End If
        '--- List all the segment file to segmentation listbox ---
        For i = 0 To SegmentationByHexFileIdx - 1
            tmp = "Seg "
            ' Str gives a leading space, and Right keeps two characters, so indexes show as " 0" …
            ' "99".
            tmp1 = Space(1) & Str(i)
            tmp = tmp & Microsoft.VisualBasic.Right(tmp1, 2) & ": "
            tmp1 = SegmentationByHexFileStart(i).ToString("X8")
            tmp = tmp & tmp1 & "h - "
            tmp1 = SegmentationByHexFileEnd(i).ToString("X8")
            tmp = tmp & tmp1 & "h"

            Dim tmpItem As String
            tmpItem = tmp
            Dim SegSizeInByte As Integer
            ' CountFrom adds 1 for an inclusive byte count. For example, 1000h–1FFFh gives FFFh,
            ' or 1000h when the checkbox is ticked.
            SegSizeInByte = SegmentationByHexFileEnd(i) - SegmentationByHexFileStart(i) + CountFrom
            tmp1 = ICH_sByteSizeInDec(SegSizeInByte)
            tmp = tmp & tmp1
            ' List items keep only the size text before "(", while the display line keeps the full
            ' text.
            tmpItem = tmpItem & Trim(Mid(tmp1, 1, (InStr(tmp1, "(") - 1)))
            chklistboxSegS19.Items.Add(tmpItem)
            chklistboxSegBIN.Items.Add(tmpItem)
            DisplayStr(tmp)
            SegNo = SegNo + 1
        Next
    End Sub

    ''' <summary>
    ''' Reads the file byte by byte, one line at a time, with LF ending a line and CR dropped. The
    ''' ReadByte overflow at end of file ends both the line and the file, so a last line without LF
    ''' is still examined.
    ''' </summary>
    Private Sub ICH_vCheckValidPageS19(ByVal HexFN As String)
        Dim HexStr As String
        Dim fp As FileStream
        Dim boDoneRx, EOF_Hex As Boolean
        Dim RxTx As Byte
        Dim BufferSegIdx As Integer

        For BufferSegIdx = 0 To UBound(ValidPageIdx)
            ValidPageIdx(BufferSegIdx) = False
        Next
        fp = New FileStream(HexFN, System.IO.FileMode.Open, FileAccess.Read)
        HexStr = ""

        EOF_Hex = True
        Do While EOF_Hex
            boDoneRx = False
            HexStr = ""
            Do Until boDoneRx
                Try
                    RxTx = fp.ReadByte()
                    If RxTx = 10 Then
                        boDoneRx = True
                    ElseIf RxTx <> 13 Then
                        HexStr = HexStr & Chr(RxTx)
                    End If
                Catch e As System.IO.EndOfStreamException
                    boDoneRx = True
                    EOF_Hex = False
                Catch p As OverflowException
                    boDoneRx = True
                    EOF_Hex = False
                Finally
                    ' nothing here.
                End Try
            Loop
            Dim tmp As String
            tmp = Mid(HexStr, 1, 2)
            ' The first pass stops at the first S1 or S2 record and marks page 0 only.
            If tmp = "S1" Or tmp = "S2" Then
                ValidPageIdx(0) = True
                EOF_Hex = False
            End If
        Loop
        fp.Close()

        ' Get the S3 header to get the valid seg idx ---
        fp = New FileStream(HexFN, System.IO.FileMode.Open, FileAccess.Read)
        HexStr = ""

        EOF_Hex = True
        Do While EOF_Hex
            boDoneRx = False
            HexStr = ""
            Do Until boDoneRx
                Try
                    RxTx = fp.ReadByte()
                    If RxTx = 10 Then
                        boDoneRx = True
                    ElseIf RxTx <> 13 Then
                        HexStr = HexStr & Chr(RxTx)
                    End If
                Catch e As System.IO.EndOfStreamException
                    boDoneRx = True
                    EOF_Hex = False
                Catch p As OverflowException
                    boDoneRx = True
                    EOF_Hex = False
                Finally
                    ' nothing here.
                End Try
            Loop
            Dim tmp As String
            tmp = Mid(HexStr, 1, 2)
            ' In an S3 record, characters 5–6 are the top byte of the 4-byte address, and that
            ' byte is used as the page index. For example, "S30D12345678…" marks page 12h.
            If tmp = "S3" Then
                tmp = Mid(HexStr, 5, 2)
                BufferSegIdx = Convert.ToInt32(tmp, 16)
                ValidPageIdx(BufferSegIdx) = True
            End If
        Loop
        fp.Close()
    End Sub

    ''' <summary>
    ''' Intel Hex records are laid out ":LLAAAATT…", so characters 8–9 give the record type.
    ''' </summary>
    Private Sub ICH_vCheckValidPageHex(ByVal HexFN As String)
        Dim boDoneRx, EOF_Hex, TokenExt02Record As Boolean
        TokenExt02Record = False
        Dim RxTx As Byte
        Dim tmp, tmp1 As String
        Dim BufferSegIdx As Integer

        For BufferSegIdx = 0 To UBound(ValidPageIdx)
            ValidPageIdx(BufferSegIdx) = False
        Next

        Dim fp As FileStream
        Dim HexStr As String
        fp = New FileStream(HexFN, System.IO.FileMode.Open, FileAccess.Read)
        HexStr = ""
        EOF_Hex = True
        Do While EOF_Hex
            boDoneRx = False
            HexStr = ""
            Do Until boDoneRx
                Try
                    RxTx = fp.ReadByte()
                    If RxTx = 10 Then
                        boDoneRx = True
                    ElseIf RxTx <> 13 Then
                        HexStr = HexStr & Chr(RxTx)
                    End If
                Catch e As System.IO.EndOfStreamException
                    boDoneRx = True
                    EOF_Hex = False
                Catch p As OverflowException
                    boDoneRx = True
                    EOF_Hex = False
                Finally
                    ' nothing here.
                End Try
            Loop
            tmp1 = Mid(HexStr, (7 + 1), 2)

            If tmp1 = "02" Then
                ValidPageIdx(0) = True  ' Update the valid page
                TokenExt02Record = True
            ElseIf tmp1 = "04" Then
                ' Type 04 carries the upper 16 address bits, and characters 10–11 are their high
                ' byte. For example, ":020000040801F1" marks page 08h.
                tmp = Mid(HexStr, (9 + 1), 2)
                BufferSegIdx = Convert.ToInt32(tmp, 16)
                ValidPageIdx(BufferSegIdx) = True  ' Update the valid page
                TokenExt02Record = True
            End If
        Loop

        ' A file with neither type 02 nor type 04 records is treated as using page 0 only.
        If TokenExt02Record = False Then
            ValidPageIdx(0) = True  ' Update the valid page
        End If
        fp.Close()
    End Sub

End Class
