Partial Public Class frmAsciiHex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Splits BufferApp between AddrStart and AddrEnd into runs that contain no IHC_n64K entry.
    ''' Each run is listed, added to both segment lists and written with CreateSegmentDataFile,
    ''' using full addresses with the page byte put back. The run ending at AddrEnd is always
    ''' reported after the scan.
    ''' </summary>
    Private Sub ICH_vCheckSegmentBlocks(AddrStart As Integer, AddrEnd As Integer)
        ' AddrStart  - starting address of the Input Hex file in 32bit hex format - leading byte as page index
        ' AddrEnd    - ending address of the Input Hex file in 32bit hex format - leading byte as page index
        Dim SegPageHex As Integer, j As Integer
        Dim SegStartAddrHex, SegEndAddrHex As Integer
        Dim Tstr1 As String = ""
        Dim Tstr2 As String = ""
        Dim Tstr3 As String = ""
        Dim SegSize, CountFrom As Integer

        ' The page comes from AddrStart only. The leading byte of AddrEnd is dropped, so both ends
        ' are taken as the same page.
        SegPageHex = AddrStart And IHC_nPageIdxMasked      ' the leading byte is the page index
        AddrStart = AddrStart And IHC_nPageRangeMasked
        AddrEnd = AddrEnd And IHC_nPageRangeMasked

        ' Intel Hex files do not overlap for multiple pages, only the leading segment address is required, which is given in S1S/S2/S3
        ' 第一个段落头数据从 S1/S2/S3 行中确定，之后的所有数据（无论它们在哪个页面中，无论跳转在多少个页面上）
        ' 都只需将其从前一个数据段的末尾校验下来即可。
        If chkboxBINSizeCountFrom1.Checked = True Then   ' this option will be used from the beginning, so it gives a fix for segment size = 0 or (1+1-1) to display a '0' byte segment
            CountFrom = 1    ' + Size counting supporting the counting from 0 or added '1' byte = dummy byte(s)(0xFF) to offset a '0000' length Intel Hex or S Record or BIN File's segment startup
        Else
            CountFrom = 0    ' - size counting always 0
        End If

        j = AddrStart
        SegStartAddrHex = AddrStart
        Do While (j <= AddrEnd)
            If BufferApp(j) = IHC_n64K Then ' IHC_n64K marks a location that nothing has filled in; so use it as check point
                SegEndAddrHex = j - 1
                ' Worked numbers: a run from 1000h to 10FFh gives SegSize FFh with offset 0 and
                ' 100h with offset 1.
                SegSize = SegEndAddrHex - SegStartAddrHex + CountFrom    ' + 1 option will be used from the beginning, so it gives a fix for segment size = 0 or (1+1-1) to display a '0' byte segment
                ' Str puts a space before non-negative numbers and Right keeps two characters, so
                ' 5 shows as " 5" and 123 shows as "23".
                Tstr1 = "Seg " + Microsoft.VisualBasic.Right(Space(2) + Str(SegNo), 2) + ": "
                Tstr1 = Tstr1 + (SegPageHex Or SegStartAddrHex).ToString("X8") + "h - "
                Tstr1 = Tstr1 + (SegPageHex Or SegEndAddrHex).ToString("X8") + "h"

                Tstr2 = Tstr1
                Tstr3 = ICH_sByteSizeInDec(SegSize)
                Tstr1 += Tstr3
                ' Keeps the text up to the "(" and drops the decimal and K/M parts, e.g. ";
                ' Size:0600h (1536) [1.5000K]" becomes "; Size:0600h".
                Tstr2 += Trim(Mid(Tstr3, 1, InStr(Tstr3, "(") - 1))

                DisplayStr(Tstr1)
                CreateSegmentDataFile(SegmentationByHexFileIdx, SegStartAddrHex Or SegPageHex, SegEndAddrHex Or SegPageHex)

                SegmentationByHexFileIdx += 1

                chklistboxSegS19.Items.Add(Tstr2)
                chklistboxSegBIN.Items.Add(Tstr2)

                ' Skips the empty run. j stops on the next filled address, which becomes the next
                ' start, or it passes AddrEnd.
                Do While j <= AddrEnd
                    If BufferApp(j And IHC_nPageRangeMasked) <> IHC_n64K Then ' a filled location starts the next segment
                        Exit Do
                    End If
                    j += 1
                Loop
                SegStartAddrHex = j
                SegNo += 1
            End If

            ' After the inner loop j sits on a filled address already taken as SegStartAddrHex, so
            ' stepping past it loses nothing.
            j += 1
        Loop

        SegEndAddrHex = AddrEnd
        SegSize = SegEndAddrHex - SegStartAddrHex + CountFrom    ' 1 + option will be used from the beginning, so it gives a fix for segment size = 0 or (1+1-1) to display a '0' byte segment
        Tstr1 = "Seg " + Microsoft.VisualBasic.Right(Space(2) + Str(SegNo), 2) + ": "
        Tstr1 = Tstr1 + (SegPageHex Or SegStartAddrHex).ToString("X8") + "h - "
        Tstr1 = Tstr1 + (SegPageHex Or SegEndAddrHex).ToString("X8") + "h"

        Tstr2 = Tstr1
        Tstr3 = ICH_sByteSizeInDec(SegSize)
        Tstr1 += Tstr3
        Tstr2 += Trim(Mid(Tstr3, 1, InStr(Tstr3, "(") - 1))

        chklistboxSegS19.Items.Add(Tstr2)
        chklistboxSegBIN.Items.Add(Tstr2)
        SegNo += 1
        DisplayStr(Tstr1)

        CreateSegmentDataFile(SegmentationByHexFileIdx, SegStartAddrHex Or SegPageHex, SegEndAddrHex Or SegPageHex)

        SegmentationByHexFileIdx += 1

    End Sub

    ''' <summary>
    ''' Formats a size as "; Size:&lt;hex&gt;h (&lt;decimal&gt;)", with the hex padded to 4, 6 or 8
    ''' digits, and adds a K or M figure with four decimals when the size is above 1023. Example:
    ''' 1536 gives "; Size:0600h (1536) [1.5000K]".
    ''' </summary>
    Private Function ICH_sByteSizeInDec(ByteSize As Integer) As String
        Dim N As Integer = ByteSize
        Dim S As Integer
        Dim Tstr As String = ""
        Dim Tstr1 As String = ""

        If N < &H10000 Then
            Tstr1 = N.ToString("X4")
        ElseIf N < &H1000000 Then
            Tstr1 = N.ToString("X6")
        Else
            Tstr1 = N.ToString("X8")
        End If
        Tstr = "; Size:" + Tstr1 + "h (" + Trim(Str(N)) + ")"
        If N > IHC_n1KK Then   ' one M = 1024x1024;
            Tstr += " ["
            ' N / 1024 is a Double. Storing it in the Integer N rounds to nearest (to even on .5),
            ' so the M fraction is worked out on whole K.
            N = N / 1024 ' K
            S = Int(N / 1024) ' M
            Tstr += Trim(Str(S)) + "."
            ' The remainder is scaled to ten-thousandths, e.g. 512 gives 512 × 10000 / 1024 =
            ' 5000, shown as ".5000". The largest remainder, 1023, gives 9990, so four digits
            ' always suffice.
            S = Int(N Mod 1024) * 10000
            S = S / 1024
            Tstr1 = "0000" + Trim(Str(S))
            Tstr += Microsoft.VisualBasic.Right(Tstr1, 4) + "M]"
        ElseIf N > 1023 Then
            Tstr += " ["
            S = Int(N / 1024) ' K
            Tstr += Trim(Str(S)) + "."
            S = Int(N Mod 1024) * 10000
            S = S / 1024
            Tstr1 = "0000" + Trim(Str(S))
            Tstr += Microsoft.VisualBasic.Right(Tstr1, 4) + "K]"
        End If

        ICH_sByteSizeInDec = Tstr

    End Function
    ''' <summary>
    ''' Stores S1 and S2 records only when PageIdx is 0, and S3 records only when their leading
    ''' address byte equals PageIdx, so it is run once per page. S0 text goes to txtBoxS19Header and
    ''' S7/S8/S9 addresses go to txtBoxS19StartAddress. Any error closes the file and leaves at
    ''' once.
    ''' </summary>
    Private Sub IHC_vReadS19Data(HexFN As String, ByRef RdErr As String, PageIdx As Integer)
        Dim A, PageIdxError As Boolean
        Dim B As Byte
        Dim C, D As Integer
        Dim MotorolaDataLine As String
        Dim Tstr0, Tstr4 As String
        Dim Err, S19Type, S19Cnt, S19Addr, S19Data, S19Chksum As String
        Dim FileStr As New IO.FileStream(HexFN, IO.FileMode.Open, IO.FileAccess.Read)
        PageIdxError = False
        IHC_iBufferAppPageIdx = PageIdx
        MotorolaDataLine = ""
        A = True
        Do While (A = True)
            Tstr0 = ""
            Try
                Do While True
                    ' read one byte from file
                    B = FileStr.ReadByte()
                    If B = 10 Then
                        ' line feed
                        Exit Do
                    End If
                    If B <> 13 Then     ' skip 0D 0A - byte 13 stands for CR byte 10 stands for LF
                        Tstr0 = Tstr0 + Chr(B)
                    End If
                Loop
            Catch ex As IO.EndOfStreamException
                A = False
            Catch ex As System.OverflowException
                A = False
            Finally
            End Try

            ' have one motorola data line 
            MotorolaDataLine = Tstr0
            S19Type = Mid(MotorolaDataLine, 1, 2)        ' S19 type
            S19Cnt = Mid(MotorolaDataLine, 3, 2)         ' S19 Counter unified for all S1/S2/S3 different address size 
            S19Chksum = Microsoft.VisualBasic.Right(MotorolaDataLine, 2)   ' S19 CHK Sum. 

            ' An empty line, such as the one after a final line feed, skips the length check and
            ' matches no case below.
            If MotorolaDataLine <> "" Then
                ' A line with anything but hex digits after its type keeps C at -1 and is refused
                ' below, before any of its fields is converted.
                C = -1
                If System.Text.RegularExpressions.Regex.IsMatch(Mid(MotorolaDataLine, 3), "^[0-9A-Fa-f]+$") Then C = Convert.ToInt32(S19Cnt, 16)
                ' Line length in hex pairs, minus the type and count pairs. An S1 line with count
                ' 13h (2 address, 16 data and 1 checksum bytes) is 42 characters long, and 42 / 2
                ' - 2 = 19 = 13h.
                D = Len(MotorolaDataLine) / 2 - 2
                If C <> D Or C = -1 Then
                    Err = "S19 字符串长度错误 Error on S19 string length :" & vbCrLf + "=> " + MotorolaDataLine
                    NotifyInputStringErr(Err)
                    DisplayStr(Err)
                    RdErr = "S19 String length error"
                    FileStr.Close()
                    Exit Sub
                End If
            End If

            Select Case S19Type
                Case "S0"
                    S19Addr = Mid(MotorolaDataLine, 5, 4)        ' S19 start address
                    S19Data = Mid(MotorolaDataLine, 9, Len(MotorolaDataLine) - 10)
                    RdErr = IHC_sExtractS19DataStr(S19Type, S19Cnt, S19Addr, S19Data, S19Chksum)
                    If RdErr = "" Then
                        Err = ""
                        For D = 1 To Len(S19Data) Step 2
                            Tstr4 = Mid(S19Data, D, 2)
                            C = Convert.ToInt32(Tstr4, 16)
                            If C < 32 Then
                                Err += "?"
                            Else
                                Err += ChrW(C)
                            End If
                        Next D
                        Err = ConvertAsciiToUnicodeGB2312(Err)
                        txtBoxS19Header.Text = Err
                    Else
                        Err = "Encounter error on Header S0 String :" & vbCrLf & "=> " + MotorolaDataLine
                        NotifyInputStringErr(Err)
                        DisplayStr(Err)
                        FileStr.Close()
                        Exit Sub
                    End If
                Case "S1"  ' S1 type address is from ("0000h" - "FFFFh", word 16bit)
                    If PageIdx = 0 Then       ' had bees updated at Checked Page
                        S19Addr = Mid(MotorolaDataLine, 5, 4)        ' S19 start address
                        S19Data = Mid(MotorolaDataLine, 9, Len(MotorolaDataLine) - 10)
                        UpdateHexFileSegmentAddr(S19Addr, S19Data.Length / 2)
                        ' An S1 address has at most four hex digits, so D is always 0 here and S1
                        ' data only ever belongs to page 0.
                        D = Convert.ToInt32(S19Addr, 16) And IHC_nPageIdxMasked
                        If IHC_iBufferAppPageIdx = -1 Then
                            IHC_iBufferAppPageIdx = D
                        ElseIf IHC_iBufferAppPageIdx <> D Then
                            PageIdxError = True
                            Err = "> Error: The Hex file address range has multiple page, a page is between 0x00 and 0xFFFFFF " & vbCrLf
                            NotifyOutOfRange(Err)
                            FileStr.Close()
                            Exit Sub
                        End If
                        RdErr = IHC_sExtractS19DataStr(S19Type, S19Cnt, S19Addr, S19Data, S19Chksum)
                        If RdErr <> "" Then ' returned an Err
                            FileStr.Close()
                            Exit Sub
                        End If
                    End If
                Case "S2"  ' S2 type address is from ("000000h" - "FFFFFFh", byte 24bit)
                    If PageIdx = 0 Then       ' had bees updated at Checked Page
                        S19Addr = Mid(MotorolaDataLine, 5, 6)        ' S19 start address
                        S19Data = Mid(MotorolaDataLine, 11, Len(MotorolaDataLine) - 12)
                        UpdateHexFileSegmentAddr(S19Addr, S19Data.Length / 2)
                        ' An S2 address has at most six hex digits, so D is always 0 here and S2
                        ' data only ever belongs to page 0.
                        D = Convert.ToInt32(S19Addr, 16) And IHC_nPageIdxMasked
                        If IHC_iBufferAppPageIdx = -1 Then
                            IHC_iBufferAppPageIdx = D
                        ElseIf IHC_iBufferAppPageIdx <> D Then
                            PageIdxError = True
                            Err = "> Error: The Hex file address range has multiple page, a page is between 0x00 and 0xFFFFFF " & vbCrLf
                            NotifyOutOfRange(Err)
                            FileStr.Close()
                            Exit Sub
                        End If
                        RdErr = IHC_sExtractS19DataStr(S19Type, S19Cnt, S19Addr, S19Data, S19Chksum)
                        If RdErr <> "" Then ' returned an Err
                            FileStr.Close()
                            Exit Sub
                        End If
                    End If
                Case "S3" ' S3 type address is from (00000000h - FFFFFFFFh) 32bit, leading byte as page index
                    S19Addr = Mid(MotorolaDataLine, 5, 8)        ' S19 start address
                    ' The first address byte is the page. Records of other pages are skipped and
                    ' are stored on the call for that page.
                    D = Convert.ToInt32(Mid(MotorolaDataLine, 5, 2), 16)
                    If PageIdx = D Then
                        S19Data = Mid(MotorolaDataLine, 13, Len(MotorolaDataLine) - 14)
                        UpdateHexFileSegmentAddr(S19Addr, S19Data.Length / 2)
                        D = Convert.ToInt32(Mid(S19Addr, 1, 2), 16)
                        If IHC_iBufferAppPageIdx = -1 Then
                            IHC_iBufferAppPageIdx = D
                        ElseIf IHC_iBufferAppPageIdx <> D Then
                            PageIdxError = True
                            Err = "> Error: The Hex file address range has multiple page, a page is between 0x00 and 0xFFFFFF " & vbCrLf
                            NotifyOutOfRange(Err)
                            FileStr.Close()
                            Exit Sub
                        End If
                        RdErr = IHC_sExtractS19DataStr(S19Type, S19Cnt, S19Addr, S19Data, S19Chksum)
                        If RdErr <> "" Then ' returned an Err
                            FileStr.Close()
                            Exit Sub
                        End If
                    End If
                ' S4 and S5 records are read past without storing anything.
                Case "S4"
                Case "S5"  ' use reserve for total data line count   mark
                    S19Addr = Mid(MotorolaDataLine, 5, 4)        ' S19 start address
                    S19Data = ""
                Case "S6"  ' use reserve for 24bit file Checksum  mark
                    S19Addr = Mid(MotorolaDataLine, 5, 6)        ' S19 start address
                    S19Data = ""
                    RdErr = IHC_sExtractS19DataStr(S19Type, S19Cnt, S19Addr, S19Data, S19Chksum)
                Case "S7"  ' use reserve for 32bbit file starting  address  mark
                    S19Addr = Mid(MotorolaDataLine, 5, 8)        ' S19 start address
                    S19Data = ""
                    ' IHC_sExtractS19DataStr returns "" for every type other than S1, S2 and S3,
                    ' so this start address is taken as written, without a checksum check.
                    RdErr = IHC_sExtractS19DataStr(S19Type, S19Cnt, S19Addr, S19Data, S19Chksum)
                    If RdErr = "" Then ' no Err returned
                        txtBoxS19StartAddress.Text = S19Addr
                        chkboxInclPCAddr.Checked = True
                    End If
                Case "S8"  ' use reserve for 24bbit file starting  address  mark
                    S19Addr = Mid(MotorolaDataLine, 5, 6)        ' S19 start address
                    S19Data = ""
                    RdErr = IHC_sExtractS19DataStr(S19Type, S19Cnt, S19Addr, S19Data, S19Chksum)
                    If RdErr = "" Then ' no Err returned
                        txtBoxS19StartAddress.Text = S19Addr
                        chkboxInclPCAddr.Checked = True
                    End If
                Case "S9"  ' use reserve for 16bbit file starting  address  mark
                    S19Addr = Mid(MotorolaDataLine, 5, 4)        ' S19 start address
                    S19Data = ""
                    RdErr = IHC_sExtractS19DataStr(S19Type, S19Cnt, S19Addr, S19Data, S19Chksum)
                    If RdErr = "" Then ' no Err returned
                        txtBoxS19StartAddress.Text = S19Addr
                        chkboxInclPCAddr.Checked = True
                    End If
            End Select
        Loop
        UpdateHexFileSegmentAddr("0", 0)
        FileStr.Close()
    End Sub

    ''' <summary>
    ''' Data records (00) are stored only when the page byte of the current base address equals
    ''' PageIdx. Types 02 and 04 set the base, 03 and 05 set the start address, and 01 stops
    ''' reading.
    ''' </summary>
    Private Sub IHC_vReadHexData(HexFN As String, ByRef RdErr As String, PageIdx As Integer)
        ' The intent of this subroutine is to read one hex line of text (ascii
        ' characters) at a time, translate the ascii into data bytes and address bytes, and
        ' fill the data bytes into the application buffer.

        ' Record type:
        ' 00 => (data record)
        ' 01 => (end of file record)
        ' 02 => (segment base address record)

        ' Begin routine - initialize variables
        RdErr = ""
        ' Reset on every call, so each page pass starts from base 0 until a 02 or 04 record sets a
        ' base.
        IHC_iHexStrBaseAddr = 0 ' initialize

        ' Now parse string into data fields
        Dim A As Boolean
        IHC_iBufferAppPageIdx = -1
        Dim c As Byte
        Dim D, P As Integer
        Dim HexDataLine As String
        Dim T, Tstr0, Tstr1 As String
        Dim Err, RecType As String
        Dim DataCounter As Integer
        Dim FileStr As New IO.FileStream(HexFN, IO.FileMode.Open, IO.FileAccess.Read)
        IHC_iBufferAppPageIdx = PageIdx
        HexDataLine = ""
        A = True
        Do While (A = True)
            Tstr0 = ""
            Try
                Do While True
                    ' read one byte from file
                    c = FileStr.ReadByte()
                    If c = 10 Then
                        ' line feed
                        Exit Do
                    End If
                    If c <> 13 Then     ' skip 0D 0A - byte 13 stands for CR byte 10 stands for LF
                        Tstr0 = Tstr0 + Chr(c)
                    End If
                Loop
            Catch ex As IO.EndOfStreamException
                A = False
            Catch ex As System.OverflowException
                A = False
            Finally
            End Try

            ' have one data line 
            HexDataLine = Tstr0
            ' In ":LLAAAATT...", characters 8 and 9 are the record type, after the colon, two
            ' count characters and four address characters.
            RecType = Mid(HexDataLine, 8, 2)        ' record type

            T = IHC_sExtractHexStr(HexDataLine)
            ' A result of "Nil String" skips the line. Any other non-empty result ends reading
            ' with that text in RdErr.
            If T <> "Nil String" AndAlso T <> "" Then
                RdErr = T
                FileStr.Close()
                Exit Sub
            End If
            If T = "" Then
                Select Case RecType   ' read intel hex file record type
                    Case "00" ' data
                        ' A base from a 04 record at or above 8000h is negative, and >> 24 on an
                        ' Integer copies the sign bit. The And 255 keeps only the page byte, e.g.
                        ' FF000000h >> 24 is -1, and -1 And 255 is FFh.
                        P = IHC_iHexStrBaseAddr >> 24 '  extract byte
                        P = P And 255
                        If P = PageIdx Then
                            D = IHC_iHexStrBaseAddr + IHC_iHexStrAddr ' D is plus up from IHC_iHexStrAddr
                            UpdateHexFileSegmentAddr(Hex(D), IHC_iHexStrData(0))
                            ' In-page address of the record's last byte. With 16 in
                            ' IHC_iHexStrData(0), a record at FFFFF0h ends at FFFFFFh and is
                            ' accepted. At FFFFF1h it would end at 1000000h and be rejected before
                            ' anything is stored.
                            DataCounter = (D And IHC_nPageRangeMasked) + IHC_iHexStrData(0) - 1
                            If DataCounter > IHC_nBufferSize Then
                                Err = "??? Err: " & HexDataLine & vbCrLf
                                Err = Err + " - 数据位置溢出页面边界, 请修复并重试" & vbCrLf
                                Err = Err + " - Data location overrun page boundary; please fix it and retry !" & vbCrLf
                                MsgBox(Err, MsgBoxStyle.Critical, "Error")
                                DisplayStr(Err)
                                RdErr = Err
                                FileStr.Close()
                                Exit Sub
                            End If

                            IHC_vFillBufferApp(D)
                        End If
                    ' No line after this record is read.
                    Case "01" ' end of file 
                        ' 第 3 个记录: 文件结尾字符串有 11 个字符
                        ' 第 3rd Record: last row string must be 11 chars ":00000001FF"
                        Exit Do
                    Case "02" ' segment base address
                        ' Four hex digits with "0" appended give the value × 16, e.g. "1200" gives
                        ' 12000h. The result is at most FFFF0h, so data after a 02 record always
                        ' lands on page 0.
                        Tstr1 = Mid(HexDataLine, 10, 4) + "0"
                        IHC_iHexStrBaseAddr = Convert.ToInt32(Tstr1, 16)
                    Case "03"
                        ' 19 characters are the colon, 8 header characters, 8 address characters
                        ' and 2 checksum characters. Records of any other length are ignored.
                        If Len(HexDataLine) = 19 Then
                            Tstr1 = Mid(HexDataLine, 10, 8)     ' Start Address    
                            txtBoxS19StartAddress.Text = Tstr1
                            chkboxInclPCAddr.Checked = True
                        End If
                    Case "04"
                        Tstr1 = Mid(HexDataLine, 10, 4)
                        IHC_iHexStrBaseAddr = Convert.ToInt32(Tstr1, 16)
                        ' e.g. "0102" gives 01020000h, which is page 01h. Values from 8000h on
                        ' give a negative Integer.
                        IHC_iHexStrBaseAddr = IHC_iHexStrBaseAddr << 16
                    Case "05"  ' next line after type 04 or byte 32bit S7- ADDRESS  ("007EB3D7")
                        If Len(HexDataLine) = 19 Then
                            Tstr1 = Mid(HexDataLine, 10, 8)     ' Start Address    
                            txtBoxS19StartAddress.Text = Tstr1
                            chkboxInclPCAddr.Checked = True
                        End If
                End Select
            ElseIf Mid(T, 1, 4) = "Err:" Then
                If T = "Err: Checksums" Then
                    Err = "Err (Chksums): " & HexDataLine & vbCrLf
                    Err = Err + "....行动取消 Operation Aborted !" & vbCrLf
                    DisplayStr(Err)
                ElseIf T = "Err: Length" Then
                    Err = "Err (Length): " & HexDataLine & vbCrLf
                    Err = Err + "....行动取消 Operation Aborted !" & vbCrLf
                    DisplayStr(Err)
                End If
                FileStr.Close()
                RdErr = "Err: Hex String"
                Exit Sub
            End If
        Loop

        UpdateHexFileSegmentAddr("0", 0)
        FileStr.Close()
        RdErr = ""
    End Sub

    ''' <summary>
    ''' Treats each character as one byte. A byte with the high bit set is paired with the next one
    ''' and decoded as one GB2312 character. A lead byte at the end of the string is kept unchanged,
    ''' and all other characters pass through.
    ''' </summary>
    Private Function ConvertAsciiToUnicodeGB2312(sT As String) As String
        ' 编码基本汉字 - GB2312 (code page 936)
        Dim B() As Byte, bt As Byte, T As String
        Dim i, L, n As Integer

        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(UnicodeCodePageGB2312)
        ReDim B(1)
        i = 1
        L = Len(sT)
        T = ""
        Do While i <= L
            n = AscW(Mid(sT, i, 1))
            bt = n And 255
            If bt And 128 Then
                B(0) = bt
                i += 1
                If i <= L Then
                    n = AscW(Mid(sT, i, 1))
                    bt = n And 255
                    B(1) = bt
                    T = T + enc.GetString(B)
                Else
                    T = T + Mid(sT, i - 1, 1)
                End If
            Else
                T = T + Mid(sT, i, 1)
            End If
            i += 1
        Loop
        ConvertAsciiToUnicodeGB2312 = T
    End Function

    ''' <summary>
    ''' Err is passed by value, so appending here leaves the caller's text unchanged.
    ''' </summary>
    Private Sub NotifyOutOfRange(Err As String)
        Err += "which has exceeded this program's limited 24 bit addressing, please contact Solnolor Technology for assistance" + vbCrLf + vbCrLf
        Err += "电子邮箱: info@solnolor.example" + vbCrLf + vbCrLf
        Err += "...Operation aborted !"
        MsgBox(Err, MsgBoxStyle.Critical, "Warning")
    End Sub

    ''' <summary>
    ''' Err is passed by value, so appending here leaves the caller's text unchanged.
    ''' </summary>
    Private Sub NotifyInputStringErr(Err As String)

        Err += vbCrLf + vbCrLf
        Err += "请在继续之前检查并更正" + vbCrLf
        Err += "Please check and correct it before continue." + vbCrLf + vbCrLf
        Err += "...行动中止! Operation aborted!"
        MsgBox(Err, MsgBoxStyle.Critical, "注意 Warning")

    End Sub


    ''' <summary>
    ''' Checks one S1, S2 or S3 record and stores its data bytes in BufferApp at its in-page
    ''' address, widening IHC_iProgramAddrLo and IHC_iProgramAddrHi. Returns "" on success, and also
    ''' for any other type or for empty data. Otherwise it shows the error and returns its text.
    ''' </summary>
    Private Function IHC_sExtractS19DataStr(S19Type As String, S19Cnt As String, S19Addr As String, S19Data As String, S19CS As String) As String
        ' input is an even number Hex String in printable format
        ' example: MotorolaDataLine = "S1260330 0012233445566778899000011223334455667788 AF"
        Dim SetAddress As Integer
        Dim A As Boolean = True
        If (S19Type <> "S1") And (S19Type <> "S2") And (S19Type <> "S3") Then A = False
        If S19Data = "" Then A = False

        If A = False Then
            Return ""
        End If


        Dim i, j As Integer
        Dim H1 As String
        Dim B1 As Integer
        Dim CheckSumsS19 As Integer
        Dim S19_CT As Integer ' S19 line unified count - real data contents  
        Dim D, D2, D3 As Long
        Dim PageAddr As Integer

        ' Data bytes are the count minus the address bytes minus the checksum byte, e.g. an S2
        ' count of 14h gives 20 - 3 - 1 = 16.
        i = Convert.ToInt32(S19Cnt, 16) ' count of total bytes of address, data and check sum
        SetAddress = Convert.ToInt32(S19Addr, 16)

        ' Subtract address string length and check sum byte
        i = i - ((Len(S19Addr) >> 1))
        i = i - 1

        S19_CT = Len(S19Data) >> 1 ' byte count in string

        If S19_CT <> i Then
            H1 = "??? Err: " & S19Type & S19Cnt & S19Addr & S19Data & S19CS & vbCrLf
            H1 = H1 + " - 数据字节数不正确, 请修复并重试" & vbCrLf
            H1 = H1 + " - Inorrect Data byte count; please fix it and retry !" & vbCrLf
            MsgBox(H1, MsgBoxStyle.Critical, "Error")
            DisplayStr(H1)
            IHC_sExtractS19DataStr = H1
            Exit Function
        End If
        ' Data starts at index 1, so IHC_iS19StrData needs one entry more than the longest
        ' record's data.
        IHC_iS19StrData(0) = i   ' data[] element 0 is always the count of bytes

        D2 = 1

        ' Example: count 04h, address 1000h and data AAh sum to 04h + 10h + 00h + AAh = BEh, and
        ' FFh - BEh = 41h is the expected checksum. An S3 address at or above 80000000h is
        ' negative and is sign-extended in the Long, but only its low four bytes are summed.
        D = SetAddress
        CheckSumsS19 = Convert.ToInt32(S19Cnt, 16)
        CheckSumsS19 = CheckSumsS19 + (D And 255)
        D = D >> 8

        CheckSumsS19 = CheckSumsS19 + (D And 255)
        D = D >> 8

        CheckSumsS19 = CheckSumsS19 + (D And 255)
        D = D >> 8

        CheckSumsS19 = CheckSumsS19 + (D And 255)
        D = D >> 8

        CheckSumsS19 = CheckSumsS19 And 255


        If S19Data <> "" Then
            For j = 1 To Len(S19Data) Step 2
                H1 = "&H" + Mid(S19Data, j, 2)     ' get byte #i
                B1 = Val(H1)

                IHC_iS19StrData(D2) = B1
                D2 = D2 + 1

                CheckSumsS19 = CheckSumsS19 + B1
                CheckSumsS19 = CheckSumsS19 And 255

            Next j
        End If


        CheckSumsS19 = 255 - CheckSumsS19

        If CheckSumsS19 <> Val("&H" + S19CS) Then ' Chksums

            H1 = "??? Err: " & S19Type & S19Cnt & S19Addr & S19Data & S19CS & vbCrLf
            H1 = H1 + " - 校验和不正确, 请修复并重试" & vbCrLf
            H1 = H1 + " - Inorrect Checksums; please fix it and retry !" & vbCrLf
            MsgBox(H1, MsgBoxStyle.Critical, "Error")
            DisplayStr(H1)
            IHC_sExtractS19DataStr = H1
            Exit Function
        End If

        D = SetAddress And IHC_l32bitMasked
        D2 = IHC_iProgramAddrLo And IHC_l32bitMasked
        D3 = IHC_iProgramAddrHi And IHC_l32bitMasked
        ' A masked IHC_iProgramAddrLo equal to IHC_l32bitMasked counts as not yet set, so the
        ' first record always sets it.
        If (D < D2) Or D2 = IHC_l32bitMasked Then
            IHC_iProgramAddrLo = SetAddress
        End If

        PageAddr = SetAddress And IHC_nPageIdxMasked
        ' The page byte is set aside so BufferApp is indexed within the page. It is put back
        ' before IHC_iProgramAddrHi is updated.
        SetAddress = SetAddress And IHC_nPageRangeMasked
        Dim J4 As Integer
        For J4 = 1 To i       ' use i to make the data writing
            ' Bytes below the page boundary are already stored in BufferApp when this error
            ' returns.
            If SetAddress > IHC_nBufferSize Then
                H1 = "??? Err: " & S19Type & S19Cnt & S19Addr & S19Data & S19CS & vbCrLf
                H1 = H1 + " - 数据位置溢出页面边界, 请修复并重试" & vbCrLf
                H1 = H1 + " - Data location overrun page boundary; please fix it and retry !" & vbCrLf
                MsgBox(H1, MsgBoxStyle.Critical, "Error")
                DisplayStr(H1)
                IHC_sExtractS19DataStr = H1
                Exit Function
            End If

            BufferApp(SetAddress And IHC_nPageRangeMasked) = IHC_iS19StrData(J4)
            SetAddress = SetAddress + 1

        Next J4
        ' Steps back to the last byte written, so IHC_iProgramAddrHi is the record's last address,
        ' not one past it.
        SetAddress = SetAddress - 1

        SetAddress = SetAddress Or PageAddr
        D = SetAddress And IHC_l32bitMasked
        If D > D3 Then
            IHC_iProgramAddrHi = SetAddress
        End If
        IHC_sExtractS19DataStr = ""
    End Function

End Class
