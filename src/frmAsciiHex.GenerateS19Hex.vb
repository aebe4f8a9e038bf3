' Exports the checked memory segments, whose bytes sit in per-segment files in TempFolder, as an
' Intel Hex file or as one or more S-record files. Both exporters parse the segment list text to
' get each segment's address range and list index, find the matching temp file by that index and
' range, and turn its bytes into fixed-length records of 16, 24 or 32 bytes chosen by the option
' buttons. The record builders take the low byte of the running data sum from the caller and add
' the count, address and type fields to form the checksum. The S-record path can split one address
' window into several files, each written by FEM_vOutputS19Str with its own slice. Both exporters
' finish by copying the .crl file kept with the loaded file next to the chosen output, when that
' file exists.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic

Partial Public Class frmAsciiHex


    Inherits System.Windows.Forms.Form

#Region " Program variables declaration "

#End Region

#Region " Functional Subs or Functions "

    ''' <summary>
    ''' Writes one Intel Hex file from the checked segments. It emits an optional type 05 start
    ''' address record and an extended linear address record of zero. Then, for each segment, it
    ''' emits data records, adding a type 04 record whenever the upper 16 address bits change. The
    ''' end-of-file record comes last.
    ''' </summary>
    Private Sub IHC_vGenerateSeqIntelHex(ByVal iSaveBlockSize As Integer)

        Dim blkWasCompleted As Boolean
        Dim msgStr As String
        Dim iStartAddr As Integer, iEndAddr As Integer
        Dim i As Integer, itmp1 As Integer, itmp2 As Integer
        Dim iCSum As Integer, iChkSum As Integer
        Dim sOutFN As String, sAppHeaderKey As String, sYY As String, sMM As String, sDD As String
        Dim iYear As Integer, iDay As Integer, iMonth As Integer, iSegmntCnt As Integer
        ' Row n holds list item n: start address, end address, size and list index in columns 0 to
        ' 3, or -1 in column 0 when the item is unchecked. Rows run from 0 to 50.
        Dim iSegAddrs(50, 3) As Integer, iBytesPerRec As Integer
        Dim sHdr As String, sDLFN As String, iSAddr As Integer
        Dim sTmp1 As String, sData As String, iSegEndAddr As Integer
        Dim sTmp2 As String, sSegRange As String, sSegSize As String

        ' Record length in data bytes: 16 unless one of the larger options is checked.
        If (opt32Byte.Checked = True) Then
            iBytesPerRec = 32
        ElseIf (opt24Byte.Checked = True) Then
            iBytesPerRec = 24
        Else
            iBytesPerRec = 16
        End If
        iSegmntCnt = 0
        ' A For bound is evaluated once, so reusing itmp1 for string positions inside the loop
        ' does not change how many items are visited.
        itmp1 = chklistboxSegS19.Items.Count - 1
        For i = 0 To itmp1
            If (chklistboxSegS19.GetItemCheckState(i) = CheckState.Checked) Then

                sTmp1 = chklistboxSegS19.GetItemText(chklistboxSegS19.Items(i))
                ' The range is the text between the first colon and the first semicolon, with
                ' every "h" removed and then split at "-". For "Seg 1: 8000h - FFFFh; Size: 8000h"
                ' this gives start 8000h, end FFFFh and size 8000h.
                itmp1 = InStr(sTmp1, ":") + 1
                itmp2 = InStr(sTmp1, ";") - 1
                sSegRange = Mid(sTmp1, itmp1, itmp2 - itmp1 + 1)
                sSegRange = sSegRange.Replace("h", "")
                Dim sSegAddrData() As String = sSegRange.Split("-"c)
                iStartAddr = Convert.ToInt32(Trim(sSegAddrData(0)), 16)
                iSegEndAddr = Convert.ToInt32(Trim(sSegAddrData(1)), 16)

                itmp1 = InStr(sTmp1, "Size:") + Len("Size:")
                itmp2 = Len(sTmp1)
                sSegSize = Trim(Mid(sTmp1, itmp1, itmp2 - itmp1 + 1))
                sSegSize = sSegSize.Replace("h", "")

                iSegAddrs(iSegmntCnt, 0) = iStartAddr
                iSegAddrs(iSegmntCnt, 1) = iSegEndAddr
                iSegAddrs(iSegmntCnt, 2) = Convert.ToInt32(sSegSize, 16)
                iSegAddrs(iSegmntCnt, 3) = i
            Else
                iSegAddrs(iSegmntCnt, 0) = -1
                iSegAddrs(iSegmntCnt, 3) = i
            End If
            iSegmntCnt = iSegmntCnt + 1
        Next
        ' With nothing checked there is nothing to export, so the method returns before any dialog
        ' opens or any file is touched.
        If (chklistboxSegS19.CheckedItems.Count = 0) Then
            msgStr = " 请点选 Segment  !" & vbCrLf
            msgStr = msgStr & vbCrLf
            msgStr = msgStr & " Please select segment(s) !"
            MsgBox(msgStr, MsgBoxStyle.Critical, "告示 Warning")
            Exit Sub
        End If


        iDay = DatePart(DateInterval.Day, Now)
        iMonth = DatePart(DateInterval.Month, Now)
        iYear = DatePart(DateInterval.Year, Now)
        ' Str puts a leading space before positive numbers, so Trim is needed. Prefixing "0" and
        ' keeping the right two characters gives two digits: month 7 becomes "07", and a
        ' four-digit year keeps its last two digits.
        sYY = Microsoft.VisualBasic.Right("0" & Trim(Str(iYear)), 2)
        sMM = Microsoft.VisualBasic.Right("0" & Trim(Str(iMonth)), 2)
        sDD = Microsoft.VisualBasic.Right("0" & Trim(Str(iDay)), 2)
        ' The suggested name is "V", then YYMMDD, then "01 ", followed by the loaded file's name.
        sAppHeaderKey = "V" & sYY & sMM & sDD & "01 "

        sOutFN = sAppHeaderKey & FN_Load
        ' FN_CrlRead and FN_CrlWrite are form-level names used at the end to copy the .crl file
        ' that goes with the loaded data.
        FN_CrlRead = WorkAppDir & "\" & FN_Load & ".crl"
        SaveFileDialog1.Filter = "Intel Hex (*.Hex)|*.Hex|All Files|*.*"
        SaveFileDialog1.Title = "Save Intel Hex File"
        SaveFileDialog1.FileName = sOutFN

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            sHdr = SaveFileDialog1.FileName
            FN_CrlWrite = sHdr & ".crl"

            ' Opening in Output mode and closing at once empties any existing file, which Binary
            ' mode alone would only overwrite from the start. File number 4 is then the target of
            ' every FilePut below.
            FileOpen(4, sHdr, OpenMode.Output, OpenAccess.Write)
            FileClose(4)
            FileOpen(4, sHdr, OpenMode.Binary, OpenAccess.Write, OpenShare.LockWrite, 1)

            If (chkboxInclPCAddr.Checked = True) Then
                ' The entered address is left-padded with zeros, and Right keeps only the last
                ' eight digits, so a blank box gives 00000000. The record is count 04, address
                ' 0000, type 05, then the address. For 00001000 this is "0400000500001000", whose
                ' checksum E7 is appended.
                sTmp1 = "00000000" & Trim(txtBoxS19StartAddress.Text)
                sTmp1 = Microsoft.VisualBasic.Right(sTmp1, 8)
                sTmp1 = "04000005" & sTmp1
                Try
                    sTmp1 = ":" & FEM_sAddHexByteToString(sTmp1)
                Catch ex As Exception
                    ' A start address that is not hex stops the export, and the output is closed
                    ' so that the next export can open it.
                    MsgBox("The start address is not a hex number: " & txtBoxS19StartAddress.Text, MsgBoxStyle.Critical, "Warning 警告")
                    FileClose()
                    Exit Sub
                End Try
                FilePut(4, sTmp1 & ControlChars.CrLf)
            End If

            ' 起始标识,  S<0x00><0x00><0xFA>
            FilePut(4, ":020000040000FA" & ControlChars.CrLf)

            ' itmp2 holds the upper 16 address bits last announced by a type 04 record. It starts
            ' at 0 to match the record just written.
            itmp2 = 0

            ' Segments are exported in list order, not sorted by address.
            For i = 0 To (iSegmntCnt - 1)
                If (iSegAddrs(i, 0) = -1) Then
                    sTmp1 = Trim(Str(iSegAddrs(i, 3)))
                    ' Space(3 - Len) right-aligns the index in three columns, so index 7 shows as
                    ' "-Seg  7".
                    sTmp2 = "-Seg" & Space(3 - Len(sTmp1)) & sTmp1 & ": 跳跃 Skip"
                    DisplayStr(sTmp2)
                    Continue For
                End If

                iStartAddr = iSegAddrs(i, 0)
                iEndAddr = iSegAddrs(i, 1)

                ' The segment file is looked up by this exact name, built from the list index and
                ' both range ends as eight hex digits, e.g. "S2 00008000-0000FFFF".
                sDLFN = TempFolder & "\S" & Trim(Str(iSegAddrs(i, 3))) & " " & iStartAddr.ToString("X8") & "-" & iEndAddr.ToString("X8")

                If (Dir(sDLFN) = "") Then
                    msgStr = "Cannot find Segment file: " & sDLFN & vbCrLf
                    msgStr = msgStr & "Please rebuild the Segment Data file!" & vbCrLf
                    msgStr = msgStr & "Operation Aborted !" & vbCrLf & vbCrLf
                    msgStr = msgStr & "找不到细分文件: " & sDLFN & vbCrLf
                    msgStr = msgStr & "请重建细分数据文件!" & vbCrLf
                    msgStr = msgStr & "行动取消 !" & vbCrLf
                    MsgBox(msgStr, MsgBoxStyle.Critical, "Warning 警告")
                    ' A missing segment file aborts the whole export. FileClose with no arguments
                    ' closes every file opened with FileOpen, including the half-written output.
                    FileClose()
                    Exit Sub
                End If

                sTmp1 = Trim(Str(iSegAddrs(i, 3)))
                sTmp2 = "-Seg" & Space(3 - Len(sTmp1)) & sTmp1 & ": " & iStartAddr.ToString("X8") & "h - " & iEndAddr.ToString("X8") & "h"
                DisplayStr(sTmp2)

                SetAttr(sDLFN, vbNormal)
                Dim fs As FileStream = New FileStream(sDLFN, FileMode.Open, FileAccess.Read)
                blkWasCompleted = True
                sData = ""
                itmp1 = 0
                iCSum = 0
                ' The loop has no length test; it ends when a read past the end fails.
                ' FileStream.ReadByte returns -1 at end of file, and converting -1 to Byte raises
                ' OverflowException, which clears blkWasCompleted.
                While blkWasCompleted

                    Try
                        Dim tmpChar As Byte = fs.ReadByte
                        ' iCSum gathers the data sum of the record being built. Only its low byte
                        ' is passed on, which is enough because the checksum is taken modulo 256.
                        iCSum += tmpChar
                        sData = sData & tmpChar.ToString("X2")
                        itmp1 += 1
                        If (itmp1 = iBytesPerRec) Then
                            ' The upper 16 bits of the record's start address, masked with
                            ' IHC_n64K, decide whether a new extended linear address record is
                            ' needed. This is tested only when a record is emitted.
                            iSAddr = (iStartAddr >> 16) And IHC_n64K
                            If (itmp2 <> iSAddr) Then
                                itmp2 = iSAddr
                                ' ': addr(same for all) recType chkSum
                                sTmp1 = ":02000004"
                                sTmp1 = sTmp1 & itmp2.ToString("X4")
                                ' 6 is the byte count 02 plus record type 04. Because + binds
                                ' tighter than And, the whole sum is masked to a byte. For upper
                                ' bits 0001: 6 + 0 + 1 = 7, and 100h - 7 = F9h, giving
                                ' ":020000040001F9".
                                iChkSum = 6
                                iChkSum = iChkSum + ((iSAddr And &HFF) + ((iSAddr >> 8) And &HFF)) And &HFF
                                iChkSum = (&H100 - iChkSum) And &HFF
                                sTmp1 = sTmp1 & iChkSum.ToString("X2")
                                FilePut(4, sTmp1 & ControlChars.CrLf)
                            End If
                            ' ': startAddr bytesPerRec HexStr chkSum
                            sTmp1 = FEM_sGenIntelHexStringApp(iStartAddr, itmp1, sData, (iCSum And &HFF)) & ControlChars.CrLf
                            FilePut(4, sTmp1)
                            ' The next record starts iBytesPerRec bytes further on, so record
                            ' addresses stay contiguous through the segment.
                            iStartAddr = iStartAddr + iBytesPerRec

                            itmp1 = 0
                            iCSum = 0
                            sData = ""
                        End If
                    Catch ex As System.IO.EndOfStreamException
                        blkWasCompleted = False
                    Catch ex As System.OverflowException
                        blkWasCompleted = False
                    Finally
                    End Try
                End While
                ' Bytes left after the last full record form one shorter record, with the same
                ' address-record check first.
                If (itmp1 <> 0) Then
                    iSAddr = (iStartAddr >> 16) And IHC_n64K
                    If (itmp2 <> iSAddr) Then
                        itmp2 = iSAddr
                        ' ': addr(same for all) recType chkSum
                        sTmp1 = ":02000004"
                        sTmp1 = sTmp1 & itmp2.ToString("X4")
                        iChkSum = 6
                        iChkSum = iChkSum + ((iSAddr And &HFF) + ((iSAddr >> 8) And &HFF)) And &HFF
                        iChkSum = (&H100 - iChkSum) And &HFF
                        sTmp1 = sTmp1 & iChkSum.ToString("X2")

                        FilePut(4, sTmp1 & ControlChars.CrLf)
                    End If
                    ' ': startAddr bytesPerRec HexStr chkSum
                    sTmp1 = FEM_sGenIntelHexStringApp(iStartAddr, itmp1, sData, (iCSum And &HFF)) & ControlChars.CrLf
                    FilePut(4, sTmp1)
                End If
                fs.Close()
                fs.Dispose()
            Next

            ' End-of-file record (count 0, type 01, checksum FF), followed by an extra blank line.
            FilePut(4, ":00000001FF" & ControlChars.CrLf & ControlChars.CrLf)

            FileClose()

            DisplayStr("生成英特尔十六进制格式文件 Intel Hex File type generated: " & vbCrLf & sHdr)
            ' When the .crl file exists, it is copied to the output's full name with ".crl" added.
            If (Dir(FN_CrlRead) <> "") Then
                FileCopy(FN_CrlRead, FN_CrlWrite)
            End If
        End If

    End Sub    'IHC_vGenerateSeqIntelHex

#End Region

#Region " Convert string data into Intel Hex string with address and checksum "

    ''' <summary>
    ''' Builds one type 00 data record from a start address, a byte count, the data as hex text and
    ''' the low byte of the data sum. The address is masked with IHC_n64K for the four-digit offset
    ''' field. The checksum is the two's complement of count plus both offset bytes plus data sum,
    ''' modulo 256. For bytes 01 02 at offset 0010: 2 + 10h + 0 + 3 = 15h, and 100h - 15h = EBh,
    ''' giving ":020010000102EB".
    ''' </summary>
    Private Function FEM_sGenIntelHexStringApp(ByVal SAddr As Integer, ByVal ByteCnt As Integer, ByVal HexStr As String, ByVal CSum As Integer) As String

        Dim TmpHexStr As String, Tcs As Integer, BytsPerRec As Integer, ChkSum As Integer, RecType As String
        Dim RecStartAddr As Integer
        Tcs = 0
        RecType = "00"

        RecStartAddr = SAddr And IHC_n64K

        BytsPerRec = ByteCnt
        Tcs = Tcs + BytsPerRec And &HFF
        ' Precedence makes this (low byte + high byte) And FFh; the shift is parenthesized, so it
        ' applies before the addition.
        Tcs = Tcs + ((RecStartAddr And &HFF) + (RecStartAddr >> 8) And &HFF)
        Tcs = Tcs + CSum And &HFF
        ChkSum = (&H100 - Tcs) And &HFF

        TmpHexStr = ":" & BytsPerRec.ToString("X2") & RecStartAddr.ToString("X4") & RecType
        TmpHexStr = TmpHexStr & HexStr

        TmpHexStr = TmpHexStr & DecToHex(ChkSum, 2)

        FEM_sGenIntelHexStringApp = TmpHexStr

    End Function

    ''' <summary>
    ''' Appends a checksum to a record given as hex text without the colon. Each pair of digits is
    ''' added modulo 256, and the two's complement is appended as two digits. A non-hex pair makes
    ''' Convert.ToInt32 throw FormatException, which the Intel Hex export catches. An odd-length
    ''' string has its last digit read alone.
    ''' </summary>
    Private Function FEM_sAddHexByteToString(ByVal S As String) As String
        Dim CSum As Integer, StrLen As Integer, i As Integer
        Dim sTmp As String, itmp1 As Integer

        CSum = 0
        StrLen = Len(S)
        For i = 1 To StrLen Step 2
            sTmp = Mid(S, i, 2)
            itmp1 = Convert.ToInt32(sTmp, 16)
            CSum = (CSum + itmp1) And &HFF
        Next
        CSum = (&H100 - CSum) And &HFF

        S = S & CSum.ToString("X2")
        FEM_sAddHexByteToString = S

    End Function

#End Region

    ''' <summary>
    ''' Prepares an S-record export of the hex address window txtStartAddr to txtEndAddr and asks
    ''' for a file name. The writing is done by FEM_vOutputS19Str, once for the whole window, or
    ''' once per iBlkSize-byte slice when split output is checked.
    ''' </summary>
    Private Sub IHC_vGenerateSeqS19Hex(ByVal iBlkSize As Integer)

        Dim iStartAddr As Integer, iEndAddr As Integer
        Dim sDLFN As String
        Dim sAppHeaderKey As String, sYY As String, sMM As String, sDD As String
        Dim iDay As Integer, iMonth As Integer, iYear As Integer
        Dim sTmp As String, itmp As Integer

        ' If no file is loaded, bypass this.

        If (FN_Load = "" Or chklistboxSegBIN.Items.Count < 1) Then
            sTmp = " 请导入S19/Hex 文件 !" & vbCrLf
            sTmp = sTmp & vbCrLf
            sTmp = sTmp & " Please Load the S19/Hex data file !"
            MsgBox(sTmp, MsgBoxStyle.Critical, "告示 Warning")
            Exit Sub
        End If
        ' When no binary file name is set yet, the loaded file's name in the working folder is
        ' used, with ".bin" added only if the name has no dot.
        If (FN_BIN = "") Then
            BINDir = WorkAppDir
            FN_BIN = FN_Load
            If (FN_BIN <> "") Then
                itmp = FN_BIN.LastIndexOf(".")
                If (itmp < 0) Then
                    FN_BIN = FN_BIN & ".bin"
                End If
            End If
        End If

        sTmp = Trim(txtStartAddr.Text)
        iStartAddr = Convert.ToInt32(sTmp, 16)
        sTmp = Trim(txtEndAddr.Text)
        iEndAddr = Convert.ToInt32(sTmp, 16)

        iDay = DatePart(DateInterval.Day, Now)
        iMonth = DatePart(DateInterval.Month, Now)
        iYear = DatePart(DateInterval.Year, Now)
        sYY = Microsoft.VisualBasic.Right("0" & Trim(Str(iYear)), 2)
        sMM = Microsoft.VisualBasic.Right("0" & Trim(Str(iMonth)), 2)
        sDD = Microsoft.VisualBasic.Right("0" & Trim(Str(iDay)), 2)
        sAppHeaderKey = "V" & sYY & sMM & sDD & "01 "

        ' The checksum box only changes the suggested name here.
        If (chkboxAddChecksums.Checked = False) Then
            sDLFN = sAppHeaderKey & FN_Load & ".s19"
        Else
            sDLFN = sAppHeaderKey & FN_Load & " chksums.s19"
        End If
        FN_CrlRead = WorkAppDir & "\" & FN_Load & ".crl"

        SaveFileDialog1.Filter = "S-Record (*.S19)|*.S19|All Files|*.*"
        SaveFileDialog1.Title = "Save S19 File"
        SaveFileDialog1.FileName = sDLFN

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            sDLFN = SaveFileDialog1.FileName
            FN_CrlWrite = sDLFN & ".crl"

            If (chkboxSplitFileOut.Checked) Then
                Dim iFileIndx As Integer, iTotalFiles As Integer, iS19StartAddr As Integer
                Dim iS19EndAddr As Integer, sExt1 As String, sNewFN As String
                iFileIndx = 1
                ' The part count is integer division plus one. For window 0 to 1FFFFh with 10000h
                ' bytes per part, 1FFFFh / 10000h is just under 2, so Int gives 1 and there are 2
                ' parts: 0 to FFFFh and 10000h to 1FFFFh.
                iTotalFiles = Int((iEndAddr - iStartAddr) / iBlkSize)
                iTotalFiles += 1
                iS19StartAddr = iStartAddr
                sTmp = FEM_sGenS19HeaderStr(txtBoxS19Header.Text)
                While (iS19StartAddr <= iEndAddr)
                    ' The last part is cut short at iEndAddr.
                    iS19EndAddr = iS19StartAddr + iBlkSize - 1
                    If (iS19EndAddr > iEndAddr) Then
                        iS19EndAddr = iEndAddr
                    End If
                    sExt1 = Space(1) & Trim(Str(iFileIndx)) & "-" & Trim(Str(iTotalFiles)) & ".s19"
                    ' The part suffix replaces ".s19" in the chosen name regardless of case, so
                    ' "out.S19" becomes "out 1-2.s19".
                    sNewFN = Replace(sDLFN, ".s19", sExt1, Compare:=CompareMethod.Text)
                    FEM_vOutputS19Str(sNewFN, sTmp, iS19StartAddr, iS19EndAddr)
                    iS19StartAddr += iBlkSize
                    iFileIndx += 1
                End While
            Else
                sTmp = FEM_sGenS19HeaderStr(txtBoxS19Header.Text)
                FEM_vOutputS19Str(sDLFN, sTmp, iStartAddr, iEndAddr)
            End If
            If (Dir(FN_CrlRead) <> "") Then
                FileCopy(FN_CrlRead, FN_CrlWrite)
            End If
        End If

    End Sub    'IHC_vGenerateSeqS19Hex

    ''' <summary>
    ''' Writes one S-record file: the S0 header, data records of StartAddr..EndAddr from the checked
    ''' segments' temp files, the S5/S6 count, then an optional S7/S8/S9 start record.
    ''' </summary>
    Private Sub FEM_vOutputS19Str(ByVal sFN As String, ByVal sS19Hd As String, ByVal StartAddr As Integer, ByVal EndAddr As Integer)

        Dim blkWasCompleted As Boolean, msgStr As String
        Dim iStartAddr As Integer, iEndAddr As Integer
        Dim i As Integer, itmp1 As Integer, itmp2 As Integer
        Dim iSegmntCnt As Integer, iSegAddrs(,) As Integer, iBytesPerRec As Integer
        Dim sDLFN As String
        Dim sTmp1 As String, sData As String, iSegEndAddr As Integer, sTmp2 As String
        Dim sSegRange As String, sSegSize As String
        Dim iS19RecCnt As Integer, iS19CSum As Integer
        Dim lSegLo As Long, lSkip As Long, lLeft As Long

        ' Same 51-row layout as in the Intel Hex export: start, end, size and list index, or -1
        ' for an unchecked item.
        ReDim iSegAddrs(50, 3)

        If (opt32Byte.Checked = True) Then
            iBytesPerRec = 32
        ElseIf (opt24Byte.Checked = True) Then
            iBytesPerRec = 24
        Else
            iBytesPerRec = 16
        End If

        iSegmntCnt = 0
        itmp1 = chklistboxSegS19.Items.Count - 1
        For i = 0 To itmp1
            If (chklistboxSegS19.GetItemCheckState(i) = CheckState.Checked) Then

                sTmp1 = chklistboxSegS19.GetItemText(chklistboxSegS19.Items(i))
                itmp1 = InStr(sTmp1, ":") + 1
                itmp2 = InStr(sTmp1, ";") - 1
                sSegRange = Mid(sTmp1, itmp1, itmp2 - itmp1 + 1)
                sSegRange = sSegRange.Replace("h", "")
                Dim sSegAddrData() As String = sSegRange.Split("-"c)
                iStartAddr = Convert.ToInt32(Trim(sSegAddrData(0)), 16)
                iSegEndAddr = Convert.ToInt32(Trim(sSegAddrData(1)), 16)

                itmp1 = InStr(sTmp1, "Size:") + Len("Size:")
                itmp2 = Len(sTmp1)
                sSegSize = Trim(Mid(sTmp1, itmp1, itmp2 - itmp1 + 1))
                sSegSize = sSegSize.Replace("h", "")

                iSegAddrs(iSegmntCnt, 0) = iStartAddr
                iSegAddrs(iSegmntCnt, 1) = iSegEndAddr
                iSegAddrs(iSegmntCnt, 2) = Convert.ToInt32(sSegSize, 16)
                iSegAddrs(iSegmntCnt, 3) = i
            Else
                iSegAddrs(iSegmntCnt, 0) = -1
                iSegAddrs(iSegmntCnt, 3) = i
            End If
            iSegmntCnt = iSegmntCnt + 1
        Next
        If (chklistboxSegS19.CheckedItems.Count = 0) Then
            msgStr = " 请点选 Segment  !" & vbCrLf
            msgStr = msgStr & vbCrLf
            msgStr = msgStr & " Please select segment(s) !"
            MsgBox(msgStr, MsgBoxStyle.Critical, "告示 Warning")
            Exit Sub
        End If


        FileOpen(4, sFN, OpenMode.Output, OpenAccess.Write)
        FileClose(4)
        FileOpen(4, sFN, OpenMode.Binary, OpenAccess.Write, OpenShare.LockWrite, 1)

        ' The S0 header is built from the header text box by FEM_sGenS19HeaderStr.
        sTmp1 = FEM_sGenS19HeaderStr(txtBoxS19Header.Text)

        FilePut(4, sTmp1 & ControlChars.CrLf)

        ' Counts every data record written across all segments, for the S5 or S6 record at the
        ' end.
        iS19RecCnt = 0

        For i = 0 To (iSegmntCnt - 1)
            If (iSegAddrs(i, 0) = -1) Then
                sTmp1 = Trim(Str(iSegAddrs(i, 3)))
                sTmp2 = "-Seg" & Space(3 - Len(sTmp1)) & sTmp1 & ": 跳跃 Skip"
                DisplayStr(sTmp2)
                Continue For
            End If

            iStartAddr = iSegAddrs(i, 0)
            iEndAddr = iSegAddrs(i, 1)
            ' Only the segment's bytes inside StartAddr..EndAddr are written, so each part file of a
            ' split output holds its own range. Addresses are compared as unsigned 32-bit values.
            lSegLo = iStartAddr And IHC_l32bitMasked
            ' lSkip is how many bytes into the segment file the window starts, and lLeft is the
            ' file position one past the window's end. For segment 8000h-FFFFh and window
            ' C000h-DFFFh, lSkip = 4000h and lLeft = 6000h, so 2000h bytes are read starting at
            ' address C000h.
            lSkip = (StartAddr And IHC_l32bitMasked) - lSegLo
            lLeft = (EndAddr And IHC_l32bitMasked) - lSegLo + 1
            ' A segment wholly after the window gives lLeft <= 0, and one wholly before it gives
            ' lSkip beyond its last offset; either is passed over without opening its file. A
            ' negative lSkip means the window starts before the segment, so reading starts at the
            ' segment's first byte.
            If (lLeft <= 0) Or (lSkip > (iEndAddr And IHC_l32bitMasked) - lSegLo) Then Continue For

            sDLFN = TempFolder & "\S" & Trim(Str(iSegAddrs(i, 3))) & " " & iStartAddr.ToString("X8") & "-" & iEndAddr.ToString("X8")


            If (Dir(sDLFN) = "") Then
                msgStr = "Cannot find Segment file: " & sDLFN & vbCrLf
                msgStr = msgStr & "Please rebuild the Segment Data file!" & vbCrLf
                msgStr = msgStr & "Operation Aborted !" & vbCrLf & vbCrLf
                msgStr = msgStr & "找不到细分文件: " & sDLFN & vbCrLf
                msgStr = msgStr & "请重建细分数据文件!" & vbCrLf
                msgStr = msgStr & "行动取消 !" & vbCrLf
                MsgBox(msgStr, MsgBoxStyle.Critical, "Warning 警告")
                FileClose()
                Exit Sub
            End If

            sTmp1 = Trim(Str(iSegAddrs(i, 3)))
            sTmp2 = "-Seg" & Space(3 - Len(sTmp1)) & sTmp1 & ": " & iStartAddr.ToString("X8") & "h - " & iEndAddr.ToString("X8") & "h"
            DisplayStr(sTmp2)

            SetAttr(sDLFN, vbNormal)
            Dim fs As FileStream = New FileStream(sDLFN, FileMode.Open, FileAccess.Read)
            ' Seeking moves reading to the window start, and the record address moves forward by
            ' the same amount.
            If (lSkip > 0) Then
                fs.Seek(lSkip, SeekOrigin.Begin)
                iStartAddr = iStartAddr + lSkip
            End If
            blkWasCompleted = True
            sData = ""
            itmp1 = 0
            iS19CSum = 0
            ' Reading stops at the window end by file position, or at end of file through the
            ' OverflowException raised when ReadByte's -1 is converted to Byte.
            While blkWasCompleted And (fs.Position < lLeft)

                Try
                    Dim tmpChar As Byte = fs.ReadByte
                    iS19CSum += tmpChar
                    sData = sData & tmpChar.ToString("X2")
                    itmp1 += 1
                    If (itmp1 = iBytesPerRec) Then
                        ' Each record carries its absolute address, and FEM_sGenS19StringApp
                        ' chooses S1, S2 or S3 per record from that address.
                        sTmp1 = FEM_sGenS19StringApp(iStartAddr, itmp1, sData, (iS19CSum And &HFF)) & ControlChars.CrLf
                        FilePut(4, sTmp1)
                        iStartAddr = iStartAddr + iBytesPerRec
                        iS19RecCnt = iS19RecCnt + 1
                        itmp1 = 0
                        iS19CSum = 0
                        sData = ""
                    End If
                Catch ex As System.IO.EndOfStreamException
                    blkWasCompleted = False
                Catch ex As System.OverflowException
                    blkWasCompleted = False
                Finally
                End Try
            End While
            If (itmp1 <> 0) Then
                sTmp1 = FEM_sGenS19StringApp(iStartAddr, itmp1, sData, (iS19CSum And &HFF)) & ControlChars.CrLf
                FilePut(4, sTmp1)
                iS19RecCnt = iS19RecCnt + 1
            End If
            fs.Close()
            fs.Dispose()
        Next

        ' The record count goes in an S5 record with two count bytes when the addressing length is
        ' 16, otherwise in an S6 record with three. The checksum is 255 minus the low byte of the
        ' byte count plus the count bytes: 10 records in S5 give 3 + 0Ah = 0Dh, so the record is
        ' "S503000AF2".
        If (Form1_iS19AddressingLen = 16) Then
            sTmp1 = "S503" & iS19RecCnt.ToString("X4")
            itmp1 = 3
        Else
            sTmp1 = "S604" & iS19RecCnt.ToString("X6")
            itmp1 = 4
        End If
        itmp1 = (itmp1 + (iS19RecCnt And &HFF) + ((iS19RecCnt >> 8) And &HFF) + ((iS19RecCnt >> 16) And &HFF)) And &HFF
        itmp1 = 255 - itmp1
        sTmp1 = sTmp1 & itmp1.ToString("X2")
        FilePut(4, sTmp1 & ControlChars.CrLf)

        ' The last 16-bit, 24-bit, or 32-bit MSB address or sequence number.
        If (chkboxInclPCAddr.Checked = True) Then
            ' An empty box means start address 0.
            If (txtBoxS19StartAddress.Text = "") Then
                iStartAddr = 0
            Else
                Try
                    iStartAddr = Convert.ToInt32(txtBoxS19StartAddress.Text, 16)
                Catch ex As Exception
                    ' As in the Intel Hex output, the file is closed before the export stops.
                    MsgBox("The start address is not a hex number: " & txtBoxS19StartAddress.Text, MsgBoxStyle.Critical, "Warning 警告")
                    FileClose()
                    Exit Sub
                End Try
            End If
            ' The termination record type follows the address size. Zero upper 16 bits gives S9
            ' with four digits; an address that clears IHC_nPageIdxMasked gives S8 with six; any
            ' other gives S7 with eight. For 1000h: 3 + 10h + 0 = 13h, and 255 - 13h = ECh, giving
            ' "S9031000EC".
            If ((iStartAddr And &HFFFF0000) = 0) Then
                sTmp1 = "S903" & iStartAddr.ToString("X4")
                itmp1 = 3
            ElseIf ((iStartAddr And IHC_nPageIdxMasked) = 0) Then
                sTmp1 = "S804" & iStartAddr.ToString("X6")
                itmp1 = 4
            Else
                sTmp1 = "S705" & iStartAddr.ToString("X8")
                itmp1 = 5
            End If
            ' All four address bytes are summed whatever the record type; for S9 the top two are
            ' zero by the test above.
            itmp1 = (itmp1 + (iStartAddr And &HFF) + ((iStartAddr >> 8) And &HFF) + ((iStartAddr >> 16) And &HFF) + ((iStartAddr >> 24) And &HFF)) And &HFF
            itmp1 = 255 - itmp1
            sTmp1 = sTmp1 & itmp1.ToString("X2")
            FilePut(4, sTmp1 & ControlChars.CrLf)
        End If

        FileClose()

        DisplayStr("生成 S19 格式文件 S19 File type generated: " & vbCrLf & sFN)

    End Sub    'FEM_vOutputS19Str

#Region " Convert string data into S19 string with address and checksum "

    ''' <summary>
    ''' Builds the S0 record from header text. Each character is encoded with code page
    ''' UnicodeCodePageGB2312, a two-byte result is written high byte first, and the address field
    ''' is 0000. Blank text becomes "No Header". The byte count adds 3 for the address and the
    ''' checksum. The checksum is FFh minus the low byte of count plus data: for "AB", 41h + 42h + 5
    ''' = 88h and FFh - 88h = 77h, giving "S0050000414277".
    ''' </summary>
    Private Function FEM_sGenS19HeaderStr(ByVal H As String) As String

        Dim iChr As Integer, iLSB As Integer, iMSB As Integer, iS0ByteCnt As Integer
        Dim iStrLen As Integer, i As Integer, FullHdr As String, iChkSum As Integer, enc As System.Text.Encoding
        FullHdr = "0000"
        enc = Encoding.GetEncoding(UnicodeCodePageGB2312)
        iS0ByteCnt = 0
        H = Trim(H)
        If (H = "") Then
            H = "No Header"
        End If
        iStrLen = Len(H)
        iChkSum = 0
        For i = 1 To iStrLen
            Dim c() As Byte = enc.GetBytes(Mid(H, i, 1))
            ' A one-byte character is taken as is. A two-byte one is combined as lead byte * 256 +
            ' trail byte, and only values above 255 write a high byte, so a result whose lead byte
            ' is 0 is written as one byte.
            If UBound(c) = 0 Then
                iChr = c(0)
            Else
                iChr = c(0) * 256
                iChr += c(1)
            End If
            If (iChr > 255) Then
                iMSB = (iChr >> 8) And &HFF
                iChkSum = (iChkSum + iMSB) And &HFF
                FullHdr = FullHdr & iMSB.ToString("X2")
                iS0ByteCnt = iS0ByteCnt + 1
            End If
            iLSB = iChr And &HFF
            iChkSum = (iChkSum + iLSB) And &HFF
            FullHdr = FullHdr & iLSB.ToString("X2")
            iS0ByteCnt = iS0ByteCnt + 1
        Next i
        ' The 3 covers the two address bytes and the checksum byte.
        iS0ByteCnt = iS0ByteCnt + 3
        iChkSum = (iChkSum + iS0ByteCnt) And &HFF
        iChkSum = &HFF - iChkSum
        FullHdr = "S0" & iS0ByteCnt.ToString("X2") & FullHdr & iChkSum.ToString("X2")
        FEM_sGenS19HeaderStr = FullHdr

    End Function

    ''' <summary>
    ''' Builds one data record. An address with zero upper 16 bits gives S1 with a 2-byte address;
    ''' one that clears IHC_nPageIdxMasked gives S2 with 3 bytes; any other gives S3 with 4. The
    ''' count is data bytes + address bytes + 1, and the checksum is FFh minus the low byte of count
    ''' + address bytes + data sum. For bytes 01 02 at 0010h: count 5, 5 + 10h + 3 = 18h, giving
    ''' "S10500100102E7".
    ''' </summary>
    Private Function FEM_sGenS19StringApp(ByVal Addr As Integer, ByVal ByteCnt As Integer, ByVal HexStr As String, ByVal CSum As Integer) As String

        Dim TmpHexStr As String, sTmp1 As String
        Dim Tcs As Integer, BytsPerRec As Integer
        Dim RecStartAddr As Integer, iS19Type As String, iAddreLen As Integer, iByteCnt As Integer
        BytsPerRec = ByteCnt
        If ((Addr And Convert.ToInt32("FFFF0000", 16)) = 0) Then
            iS19Type = "S1"
            sTmp1 = Addr.ToString("X4")
            iAddreLen = 2
        ElseIf ((Addr And IHC_nPageIdxMasked) = 0) Then
            iS19Type = "S2"
            sTmp1 = Addr.ToString("X6")
            iAddreLen = 3
        Else
            iS19Type = "S3"
            sTmp1 = Addr.ToString("X8")
            iAddreLen = 4
        End If
        Tcs = 0
        RecStartAddr = Addr
        ' All four address bytes are summed whatever the type; for S1 the bytes above the written
        ' address are zero by the test above. Masking after each shift keeps the sign bits of a
        ' negative address out of the sum.
        Tcs = Tcs + (RecStartAddr And &HFF)
        RecStartAddr = RecStartAddr >> 8
        Tcs = Tcs + (RecStartAddr And &HFF)
        RecStartAddr = RecStartAddr >> 8
        Tcs = Tcs + (RecStartAddr And &HFF)
        RecStartAddr = RecStartAddr >> 8
        Tcs = Tcs + (RecStartAddr And &HFF)
        iByteCnt = BytsPerRec

        sTmp1 = sTmp1 & HexStr
        Tcs = Tcs + CSum
        iByteCnt = iByteCnt + (iAddreLen + 1)
        Tcs = (Tcs + iByteCnt) And &HFF
        Tcs = (&HFF - Tcs) And &HFF
        sTmp1 = sTmp1 & DecToHex(Tcs, 2)

        TmpHexStr = iS19Type & DecToHex(iByteCnt, 2) & sTmp1

        FEM_sGenS19StringApp = TmpHexStr

    End Function

#End Region

    ''' <summary>
    ''' Returns the text after the last folder separator of the host (a backslash on Windows), or
    ''' the whole string if there is none. iTmp is Short, so a name over 32767 characters overflows.
    ''' </summary>
    Private Function FEM_sExtractFileName(ByVal sFN As String) As String

        Dim iTmp As Short, sTmp As String

        iTmp = Len(sFN)
        While (iTmp >= 1)
            sTmp = Mid(sFN, iTmp, 1)
            If (sTmp = Path.DirectorySeparatorChar) Then
                Exit While
            End If
            iTmp = iTmp - 1
        End While
        ' The scan stops on the last separator, or at 0 when there is none, so Mid from iTmp + 1
        ' returns the name part. For "C:\a\b.s19" it stops at 5 and returns "b.s19".
        sTmp = Mid(sFN, iTmp + 1)
        FEM_sExtractFileName = sTmp

    End Function

End Class
