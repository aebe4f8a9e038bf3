' Loads Intel HEX records into the shared BufferApp memory image, keeps track of the lowest and
' highest addresses written, and places an application checksum or CRC of the selected width into
' that image. IHC_sExtractHexStr validates one record and leaves its byte count in
' IHC_iHexStrData(0), its bytes from index 1 onward and its address in IHC_iHexStrAddr.
' IHC_vFillBufferApp then copies those bytes, so it depends on a record having first parsed with
' an empty result. Checksums are computed over the temporary file DataForChksumsCalc.tmp, not over
' BufferApp, and the result is written back into BufferApp in Intel or Motorola byte order. The
' rest turns text box entries into normalised sizes and addresses, sets the block split size used
' by the hex generators, and builds or reads back a file description whose name bytes are shifted
' by the name length.
Option Strict Off
Option Explicit On
Imports System.IO

Partial Public Class frmAsciiHex
	  Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Builds six random characters, one character holding twice the name length, seven more random
	''' characters, and then each name character shifted up by the name length and kept to 8 bits;
	''' FEM_vDiagReGenFile reads the same layout back. For "AB" the length character is Chr(4) and
	''' the name becomes Chr(67) and Chr(68).
	''' </summary>
	Private Function FEM_sBuildFileDescription(sFn As String) As String
		Dim FD As String
		Dim l, i, sChr As Short
		Dim sCh As String
		
		' Randomize seeds Rnd from the system timer, so the filler characters differ between
		' calls; Int(Rnd * 100) yields filler values from 0 to 99.
		Randomize
		
		FD = ""
		For l = 1 To 6
			sChr = Int(((Rnd * 100)))
			FD = FD & Chr(sChr)
		Next l
		
		i = Len(sFn)
		FD = FD & Chr(i * 2)
		
		For l = 1 To 7
			sChr = Int(((Rnd * 100)))
			FD = FD & Chr(sChr)
		Next l
		
		For l = 1 To Len(sFn)
			sCh = Mid(sFn, l, 1)
			sChr = Asc(sCh)
			sChr = sChr + i
			sChr = sChr And &HFFs
			FD = FD & Chr(sChr)
		Next l
		
		FEM_sBuildFileDescription = FD
	End Function
	
	''' <summary>
	''' Reads a file laid out as FEM_sBuildFileDescription produces it: six filler bytes, a byte
	''' holding twice the name length, seven filler bytes, then the name bytes shifted by that
	''' length. Four key bytes follow, each reduced by its own fixed offset, and every remaining
	''' byte is decoded with a rolling seed until end of file.
	''' </summary>
	Private Sub FEM_vDiagReGenFile(Fn_EnCrp As String)
		Dim l, CntB As Short
		Dim SubC, EncrSeed, sChr As Short
		Dim c1, c2, c3, c4 As Short
		Dim ByteH As Byte
		Dim sFn_EnCrp As String
		Dim sChr2 As Byte
		Dim sFn_DeCrp As String
		
		FileOpen(1, Fn_EnCrp, OpenMode.Binary, OpenAccess.Read, OpenShare.Default, 1)
		sFn_DeCrp = ""
		
		For l = 1 To 6
			FileGet(1, ByteH)
		Next l
		
		FileGet(1, ByteH)
		' Halving the stored byte recovers the name length; for a 5-character name the byte is 10
		' and CntB becomes 5.
		CntB = ByteH / 2
		
		For l = 1 To 7
			FileGet(1, ByteH)
		Next l
		
		sFn_EnCrp = ""
		For l = 1 To CntB
			FileGet(1, ByteH)
			
			sChr = ByteH
			' Undoes the shift applied when the description was built; the And keeps the result
			' within 0..255 when the subtraction goes below zero.
			sChr = (sChr - CntB) And &HFFs
			sFn_EnCrp = sFn_EnCrp & Chr(sChr)
		Next l
		
		FileGet(1, ByteH)
		c1 = ByteH
		FileGet(1, ByteH)
		c2 = ByteH
		FileGet(1, ByteH)
		c3 = ByteH
		FileGet(1, ByteH)
		c4 = ByteH
		
		c1 = (c1 - 51) And &HFFs
		c2 = (c2 - 49) And &HFFs
		c3 = (c3 - 53) And &HFFs
		c4 = (c4 - 48) And &HFFs
		
		sFn_DeCrp = Chr(c1) & Chr(c2) & Chr(c3) & Chr(c4)
		' The seed is half the sum of the four decoded key bytes; the Double quotient is rounded
		' to even on assignment to Short, so a sum of 5 gives 2 and a sum of 7 gives 4.
		SubC = (c1 + c2 + c3 + c4) / 2
		EncrSeed = SubC And &HFFs
		
		' The position counter starts at 5 and wraps at 256; bytes read at even counter values are
		' bit-inverted before the subtraction.
		l = 5
		While Not EOF(1)
			
			FileGet(1, ByteH)
			If (l And 1) = 0 Then ByteH = Not ByteH
			
			' Each output byte is the input byte minus the current seed minus the counter, kept to
			' 8 bits, and the next seed is half that output byte, so one wrong byte also changes
			' how the following byte decodes.
			SubC = Int(ByteH) - Int(EncrSeed) - l
			sChr2 = SubC And &HFFs
			EncrSeed = sChr2 / 2
			l = l + 1
			l = l And &HFFs
			sFn_DeCrp = sFn_DeCrp & Chr(sChr2)
		End While
		
		FileClose()
	End Sub
	
	''' <summary>
	''' Picks the fill value for the whole image: the hex number typed in txtBackFill when
	''' optBkFillInc is checked, otherwise IHC_n64K. A non-hex entry makes Convert.ToInt32 throw
	''' FormatException.
	''' </summary>
	Private Sub IHC_vInitBuffApp()
		Dim iIFILLCHAR As Integer
		If optBkFillInc.Checked = True Then
			iIFILLCHAR = Convert.ToInt32(Trim(txtBackFill.Text), 16)
		Else
			iIFILLCHAR = IHC_n64K
		End If
		IHC_vBackFillApp(iIFILLCHAR)
	End Sub
	
	Private Sub IHC_vBackFillApp(ByVal V As Integer)
		Dim l As Integer
		
		V = V And IHC_n64K
		For l = 0 To UBound(BufferApp) - 1
			BufferApp(l) = V
		Next l
	End Sub
	
	''' <summary>
	''' Validates one Intel HEX record and returns an empty string on success. On a bad byte count
	''' or checksum it shows a message box, echoes the text with DisplayStr and returns that text.
	''' </summary>
	Private Function IHC_sExtractHexStr(ByVal H As String) As String
		Dim l, H_Addr As Integer
		Dim H_D, H_C As Integer
		Dim sE As String
		
		If Microsoft.VisualBasic.Left(H, 1) <> ":" Then
			IHC_sExtractHexStr = "Nil String"
			Exit Function
		End If
		If Len(H) < 11 Then
			IHC_sExtractHexStr = False
			Exit Function
		End If
		H_D = Val("&H" & Mid(H, 2, 2))
		' A record needs ':' plus 2 count digits, 4 address digits, 2 type digits, 2 digits per
		' data byte and 2 checksum digits, so a record with 3 data bytes needs at least 17
		' characters.
		If Len(H) < (H_D * 2 + 11) Then
			sE = "??? Err: " & H & vbCrLf
			sE = sE & " - 数据字节数不正确, 请修复并重试" & vbCrLf
			sE = sE & " - Inorrect Data byte count; please fix it and retry !" & vbCrLf
			MsgBox(sE, MsgBoxStyle.Critical, "Error")
			DisplayStr(sE)
			IHC_sExtractHexStr = sE
			Exit Function
		End If
		
		IHC_iHexStrData(0) = H_D
		H_Addr = HexToDec(Mid(H, 4, 4))
		
		IHC_iHexStrAddr = H_Addr
		
		H_C = H_D
		' The running sum starts with the count and both address bytes; the record type byte and
		' every data byte are then added, all modulo 256.
		H_C = (H_C + (H_Addr And &HFFs) + (H_Addr >> 8)) And &HFFs
		H_C = (H_C + Val("&H" & Mid(H, 8, 2))) And &HFFs
		
		' The loop runs count + 1 times, so it also reads the checksum byte: the data lands in
		' IHC_iHexStrData(1..count) and the checksum at index count + 1.
		For l = 0 To IHC_iHexStrData(0)
			Dim iOffset As Integer
			Dim sTmp As String
			Dim iData As Integer
			
			iOffset = 2 * l + 8 + 2
			sTmp = Mid(H, iOffset, 2)
			iData = Val("&H" & sTmp)
			IHC_iHexStrData(l + 1) = iData
			H_C = (H_C + Val("&H" & sTmp)) And &HFFs
		Next l
		' A valid record sums to zero modulo 256, checksum included. For ":0300300002337A1E" the
		' bytes 03+00+30+00+02+33+7A sum to E2, and adding 1E gives 100, which masks to 0.
		If H_C <> 0 Then
			sE = "??? Err: " & H & vbCrLf
			sE = sE & " - 校验和不正确, 请修复并重试" & vbCrLf
			sE = sE & " - Inorrect Checksums; please fix it and retry !" & vbCrLf
			MsgBox(sE, MsgBoxStyle.Critical, "Error")
			DisplayStr(sE)
			IHC_sExtractHexStr = sE
			Exit Function
		End If
		
		IHC_sExtractHexStr = ""
	End Function
	
	''' <summary>
	''' Copies the last parsed record into BufferApp and widens the recorded program range and the
	''' scanned ROM size when this record reaches beyond them.
	''' </summary>
	Private Sub IHC_vFillBufferApp(ByVal iHexStrAddr As Integer)
		Dim l, ba, iPgIdx As Integer
		Dim l32Addr, l32AddrLo, l32AddrHi, l32AddrEnd, l32ROMSize As Long
		
		l32Addr = iHexStrAddr And IHC_l32bitMasked
		l32AddrLo = IHC_iProgramAddrLo And IHC_l32bitMasked
		l32AddrHi = IHC_iProgramAddrHi And IHC_l32bitMasked
		
		' Records with no data bytes, such as an end-of-file record, leave both the buffer and the
		' range untouched.
		If IHC_iHexStrData(0) = 0 Then Exit Sub
		
		' The low bound is replaced when this record starts below it, or when the stored low bound
		' equals the IHC_l32bitMasked value itself.
		If l32Addr < l32AddrLo Or l32AddrLo = IHC_l32bitMasked Then IHC_iProgramAddrLo = iHexStrAddr
		
		' Only the in-page offset bits select the buffer index; the page index bits are ORed back
		' in afterwards to form the absolute end address.
		ba = iHexStrAddr And IHC_nPageRangeMasked
		For l = 1 To IHC_iHexStrData(0)
			BufferApp(ba) = IHC_iHexStrData(l)
			ba = ba + 1
		Next l
		
		iPgIdx = iHexStrAddr And IHC_nPageIdxMasked
		' After the loop, ba points one past the last byte written, so it is stepped back before
		' the page bits are combined; a 16-byte record at offset 0x100 ends at 0x10F.
		ba = ba - 1
		ba = ba Or iPgIdx
		l32AddrEnd = ba And IHC_l32bitMasked
		l32ROMSize = IHC_iROMSizeScan And IHC_l32bitMasked
		If l32ROMSize < l32AddrEnd Then IHC_iROMSizeScan = ba
		
		If (l32AddrEnd > l32AddrHi) Then IHC_iProgramAddrHi = ba
	End Sub
	
	''' <summary>
	''' Writes a two's-complement checksum at CSPos so that the little-endian words from StartAddr
	''' to EndAddr sum to zero. The two checksum bytes are cleared first, so an earlier value there
	''' does not enter the sum when they lie inside the range.
	''' </summary>
	Private Sub IHC_vSumChksums(ByVal StartAddr As Integer, ByVal EndAddr As Integer, ByVal CSPos As Integer, ByRef DataBuf() As Integer)
		Dim l, w As Integer
		
		l = CSPos
		DataBuf(CSPos) = 0
		DataBuf(CSPos + 1) = 0
		
		w = 0
		' Each step reads a pair as low byte then high byte, so EndAddr + 1 must be a valid index;
		' the pairs start at StartAddr, StartAddr + 2 and so on.
		For l = StartAddr To EndAddr Step 2
			Dim d As Integer
			
			d = DataBuf(l) + DataBuf(l + 1) * &H100
			w = (w + d) And IHC_n64K
		Next l
		
		' A running sum of 0x1234 gives 0x10000 - 0x1234 = 0xEDCC, stored as CC at CSPos and ED at
		' CSPos + 1.
		w = (&H10000 - w) And IHC_n64K
		DataBuf(CSPos) = w And &HFF
		DataBuf(CSPos + 1) = (w >> 8) And &HFF
		
	End Sub
	
	''' <summary>
	''' Parses the three address fields as hexadecimal, so a non-hex entry throws FormatException
	''' before any output is produced. It then generates Intel HEX output in blocks of
	''' optBlkSplitSize bytes.
	''' </summary>
	Private Sub cmdGenIntelHexFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGenIntelHexFile.Click
		Dim StartAddr, EndAddr, ChecksumsLoc As Integer
		Dim S As String
		
		S = Trim(txtStartAddr.Text)
		StartAddr = Convert.ToInt32(S, 16)
		
		S = Trim(txtEndAddr.Text)
		EndAddr = Convert.ToInt32(S, 16)
		
		S = Trim(txtApplicationChksumsAddr.Text)
		ChecksumsLoc = Convert.ToInt32(S, 16)
		
		IHC_vGenerateSeqIntelHex(optBlkSplitSize)
	End Sub
	
	Private Sub cmdGenS19HexFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGenS19HexFile.Click
		Dim StartAddr, EndAddr, ChecksumsLoc As Integer
		Dim S As String
		Dim eAddr As Integer
		
		S = Trim(txtStartAddr.Text)
		StartAddr = Convert.ToInt32(S, 16)
		
		S = Trim(txtEndAddr.Text)
		EndAddr = Convert.ToInt32(S, 16)
		' The page index bits are ORed onto the end address to choose the S-record address width:
		' an end of 0x1FFFF with no page bits gives 24-bit addressing, and 0x1000000 or more gives
		' 32-bit.
		eAddr = IHC_iBufferAppPageIdx Or EndAddr
		If eAddr < &H10000 Then
			Form1_iS19AddressingLen = 16
		ElseIf eAddr < &H1000000 Then 
			Form1_iS19AddressingLen = 24
		Else 
			Form1_iS19AddressingLen = 32
		End If
		
		S = Trim(txtApplicationChksumsAddr.Text)
		ChecksumsLoc = Convert.ToInt32(S, 16)
		
		' IHC_iROMSize counts the bytes up to and including the end address, so an end of 0x7FFF
		' gives 0x8000.
		IHC_iROMSize = Convert.ToInt32(Trim(txtEndAddr.Text), 16) + 1
		
		IHC_vGenerateSeqS19Hex(optBlkSplitSize)
	End Sub
	
	
	''' <summary>
	''' Copies the first 8 KB of BufferApp, indexes 0 to 0x1FFF, to indexes 0x2000 to 0x3FFF; the
	''' buffer must hold at least 0x4000 entries.
	''' </summary>
	Private Sub RelocateAppB0ToB1()
		Dim I As Integer
		
		For I = 0 To &H1FFF ' 8K
			BufferApp(&H2000 + I) = BufferApp(I)
		Next I
	End Sub
	
	
	''' <summary>
	''' Enter in this box, as in the start-address box, reprocesses the start address first and then
	''' the size.
	''' </summary>
	Private Sub txtBoxMemorySize_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBoxMemorySize.KeyPress
		If Asc(eventArgs.KeyChar) = 13 Then
			txtBoxMemoryStartAddressEnter()
			txtBoxMemorySizeEnter()
		End If
	End Sub
	
	''' <summary>
	''' Turns a decimal or 0x-prefixed hex size with an optional K or M suffix into a byte count. It
	''' can round that count up to a whole 1 KB, then shows it in bytes and in KB with one truncated
	''' decimal.
	''' </summary>
	Private Sub txtBoxMemorySizeEnter()
		Dim S, SufixStr As String
		Dim NumBase As String = ""
		Dim TempStr As String
		Dim Multiplier As Integer = 1
		Dim Memory_Size As Long = 0
		Dim tempSize As Integer = 0
		
		S = UCase(Trim(txtBoxMemorySize.Text))
		If S = "" Then
			lblMemorySize.Text = " 0 byte"
			Exit Sub
		End If
		SufixStr = Microsoft.VisualBasic.Right(S, 1)
		Select Case SufixStr
			Case "M"
				TempStr = Mid(txtBoxMemorySize.Text, 1, Len(S) - 1)
				Multiplier = 1024 * 1024
			Case "K"
				TempStr = Mid(txtBoxMemorySize.Text, 1, Len(S) - 1)
				Multiplier = 1024
			Case Else
				TempStr = S
				Multiplier = 1
		End Select
		
		' The 0x prefix is recognised only when at least one digit follows it; otherwise the text
		' is parsed as decimal.
		If (Len(TempStr) > 2) Then
			If UCase(Mid(TempStr, 1, 2)) = "0X" Then
				TempStr = Mid(TempStr, 3, Len(TempStr) - 2)
				NumBase = "&H"
			End If
		End If
		If NumBase = "&H" Then
			Memory_Size = Convert.ToInt32(TempStr, 16)
		Else
			Memory_Size = Convert.ToInt32(TempStr, 10)
		End If
		Memory_Size = Memory_Size * Multiplier
		If (Memory_Size = 0) Then
			lblMemorySize.Text = "Err: Size = 0"
			Exit Sub
		End If
		If (chkboxRndUpTo1KBlock.Checked = True) Then
			' Any set bit among the low 10 bits triggers rounding: setting all of them and adding
			' 1 reaches the next 1 KB boundary. For example 0x1234 becomes 0x13FF, then 0x1400,
			' which is written back to the box.
			If Memory_Size And &H3FFL Then
				Memory_Size = Memory_Size Or &H3FFL
				Memory_Size = Memory_Size + 1
				If (Memory_Size < &H10000) Then
					txtBoxMemorySize.Text = "0x" & Memory_Size.ToString("X4")
				ElseIf (Memory_Size < &H1000000) Then 
					txtBoxMemorySize.Text = "0x" & Memory_Size.ToString("X6")
				Else 
					txtBoxMemorySize.Text = "0x" & Memory_Size.ToString("X8")
				End If
			End If
		End If
		lblMemorySize.Text = Str(Memory_Size) & " bytes"
		' The KB figure is the whole KB count plus one truncated tenth: 1536 bytes give 1 and (512
		' * 10) / 1024 = 5, shown as " ( 1.5K )".
		S = " ( " & Trim(Str((Fix(Memory_Size / 1024))))
		tempSize = Memory_Size Mod 1024
		tempSize = tempSize * 10
		tempSize = Fix(tempSize / 1024)
		S = S & "." & Trim(Str(tempSize)) & "K" & " )"
		lblMemorySize.Text = lblMemorySize.Text & S
	End Sub
	
	
	''' <summary>
	''' Treats S as the last byte of the checksum field and returns its first byte: S, S - 1 or S -
	''' 3 for 1, 2 or 4 byte checksums. The address is formatted as 8 hex digits and only the last
	''' Len * 2 are kept; for CRC32 with S = 0x7FFF and Len = 2 the result is "7FFC", and with no
	''' option selected -1 yields only F digits.
	''' </summary>
	Private Function GetChecksumsLocation(ByVal S As Integer, ByVal Len As Integer) As String
		Dim Location As Integer
		
		If (optChksums8BitSum.Checked = True) Then
			Location = S
		ElseIf (optChksums16BitSum.Checked = True) Then 
			Location = S - 1
		ElseIf (optCRC8.Checked = True) Then 
			Location = S
		ElseIf (optCRC16.Checked = True) Then 
			Location = S - 1
		ElseIf (optCRC32.Checked = True) Then 
			Location = S - 3
		Else 
			Location = -1
		End If
		Dim S_Location As String
		S_Location = Location.ToString("X8")
		S_Location = Microsoft.VisualBasic.Right(S_Location, Len * 2)
		GetChecksumsLocation = S_Location
	End Function
	
	
	''' <summary>
	''' Computes the selected checksum or CRC over the temporary file and stores it, 1, 2 or 4 bytes
	''' wide, in BufferApp at the hex address in txtApplicationChksumsAddr. Nothing happens unless
	''' chkboxAddChecksums is ticked.
	''' </summary>
	Private Sub AddAppCSums()
		Dim RdFN As String = TempFolder & "\DataForChksumsCalc.tmp"
		Dim Addr, SX, EX As Integer
		Dim Size, CSums As Integer
		Dim Location As Integer
		
		If (chkboxAddChecksums.Checked = False) Then Exit Sub
		Dim Msg As String
		
		Msg = Chr(13) & Chr(10) & ">> 添加应用程序校验和 Application Checksums added." & Chr(13) & Chr(10)
		
		DisplayStr(Msg)
		
		SX = Convert.ToInt32(txtStartAddr.Text, 16)
		EX = Convert.ToInt32(txtEndAddr.Text, 16)
		Location = Convert.ToInt32(txtApplicationChksumsAddr.Text, 16)
		' Every option other than the two sums, CRC8 and CRC16 falls back to a 4-byte width, so
		' with no option selected four bytes are cleared and stay zero.
		If (optChksums8BitSum.Checked = True) Then
			Size = 1
		ElseIf (optChksums16BitSum.Checked = True) Then 
			Size = 2
		ElseIf (optCRC8.Checked = True) Then 
			Size = 1
		ElseIf (optCRC16.Checked = True) Then 
			Size = 2
		Else 
			Size = 4
		End If
		
		If Location > UBound(BufferApp) Then
			Msg = "Err: Checksums location is out of the buffer size."
			DisplayStr(Msg)
			Exit Sub
		End If
		
		For Addr = Location To Location + Size - 1
			BufferApp(Addr) = 0
		Next
		
		If (optChksums8BitSum.Checked = True) Then
			CSums = AddCSums8bitSum(RdFN)
			
			Msg = (CSums And &HFFs).ToString("X2")
			Msg = "8 bit Sum Checksums: " & Msg & "h  added to location: "
			Msg = Msg & Location.ToString("X6") & "h" & Chr(13) & Chr(10)
			DisplayStr(Msg)
			
			BufferApp(Location) = CSums And &HFFS
		ElseIf (optChksums16BitSum.Checked = True) Then 
			CSums = AddCSums16bitSum(RdFN)
			
			Msg = (CSums And IHC_n64K).ToString("X4")
			Msg = "16 bit Sum Checksums: " & Msg & "h  added to location: "
			Msg = Msg & Location.ToString("X6") & "h" & Chr(13) & Chr(10)
			DisplayStr(Msg)
			
			' Motorola notation stores the most significant byte first: a value of 0xABCD goes to
			' Location as AB, CD, and otherwise as CD, AB.
			If (chkboxMotorolaNotation.Checked = True) Then
				BufferApp(Location + 1) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location) = CSums And &HFFs
			Else
				BufferApp(Location) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location + 1) = CSums And &HFFs
			End If
			
		ElseIf (optCRC8.Checked = True) Then 
			CSums = AddCSumsCRC8(RdFN)
			
			Msg = (CSums And &HFFs).ToString("X2")
			Msg = "CRC8 Hash: " & Msg & "h  added to location: "
			Msg = Msg & Location.ToString("X6") & "h" & Chr(13) & Chr(10)
			DisplayStr(Msg)
			
			BufferApp(Location) = CSums And &HFFS
		ElseIf (optCRC16.Checked = True) Then 
			CSums = AddCSumsCRC16(RdFN)
			
			Msg = (CSums And IHC_n64K).ToString("X4")
			Msg = "CRC16 Hash: " & Msg & "h  added to location: "
			Msg = Msg & Location.ToString("X6") & "h" & Chr(13) & Chr(10)
			DisplayStr(Msg)
			
			If (chkboxMotorolaNotation.Checked = True) Then
				BufferApp(Location + 1) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location) = CSums And &HFFs
			Else
				BufferApp(Location) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location + 1) = CSums And &HFFs
			End If
			
		ElseIf (optCRC32.Checked = True) Then 
			CSums = AddCSumsCRC32(RdFN)
			
			Msg = CSums.ToString("X8")
			Msg = "CRC32 Hash: " & Msg & "h  added to location: "
			Msg = Msg & Location.ToString("X6") & "h" & Chr(13) & Chr(10)
			DisplayStr(Msg)
			
			' A CRC32 at or above 0x80000000 arrives as a negative Integer. The >> is then an
			' arithmetic shift, but masking each byte with &HFF still yields the four original
			' bytes.
			If (chkboxMotorolaNotation.Checked = True) Then
				BufferApp(Location + 3) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location + 2) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location + 1) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location) = CSums And &HFFs
			Else
				BufferApp(Location) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location + 1) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location + 2) = CSums And &HFFs
				CSums = CSums >> 8
				BufferApp(Location + 3) = CSums And &HFFs
			End If
		Else
			Msg = ">> No Application Checksums added." & Chr(13) & Chr(10)
			DisplayStr(Msg)
		End If
	End Sub
	
	''' <summary>
	''' Returns the selected checksum or CRC of the temporary file as a hex string of 2, 4 or 8
	''' digits, or "00" when no option is selected; unlike AddAppCSums it leaves BufferApp
	''' unchanged.
	''' </summary>
	Private Function GetBinHeaderCSums() As String
		Dim RdFN As String = TempFolder & "\DataForChksumsCalc.tmp"
		Dim SX, EX As Integer
		Dim BytesLen, CSums As Integer
		Dim S As String
		
		SX = Convert.ToInt32(txtStartAddr.Text, 16)
		EX = Convert.ToInt32(txtEndAddr.Text, 16)
		If (optChksums8BitSum.Checked = True) Then
			BytesLen = 1
		ElseIf (optChksums16BitSum.Checked = True) Then 
			BytesLen = 2
		ElseIf (optCRC8.Checked = True) Then 
			BytesLen = 1
		ElseIf (optCRC16.Checked = True) Then 
			BytesLen = 2
		Else
			BytesLen = 4
		End If
		
		If (optChksums8BitSum.Checked = True) Then
			CSums = AddCSums8bitSum(RdFN)
			S = (CSums And &HFFs).ToString("X2")
		ElseIf (optChksums16BitSum.Checked = True) Then
			CSums = AddCSums16bitSum(RdFN)
			S = (CSums And IHC_n64K).ToString("X4")
		ElseIf (optCRC8.Checked = True) Then
			CSums = AddCSumsCRC8(RdFN)
			S = (CSums And &HFFs).ToString("X2")
		ElseIf (optCRC16.Checked = True) Then
			CSums = AddCSumsCRC16(RdFN)
			S = (CSums And IHC_n64K).ToString("X4")
		ElseIf (optCRC32.Checked = True) Then
			CSums = AddCSumsCRC32(RdFN)
			S = (CSums).ToString("X8")
		Else
			S = "00"
		End If
		GetBinHeaderCSums = S
	End Function
		
	''' <summary>
	''' Adds every byte of the file modulo 256, then applies the chosen complement: a sum of 0x3C
	''' gives C3 as one's complement and C4 as two's complement. With no complement option the raw
	''' sum is returned.
	''' </summary>
	Private Function AddCSums8bitSum(ByVal RdFN As String) As Integer
		Dim CSums As Integer
		Dim myFileStream As FileStream
		Dim fileContent As Byte
		Dim Flag As Boolean
		
		CSums = 0
		Flag = True
		
		myFileStream = New FileStream(RdFN, FileMode.Open, FileAccess.Read)
		
		Do While (Flag)
			Try
				' At end of stream ReadByte returns -1, and storing -1 in a Byte raises
				' OverflowException. That exception is what actually ends the loop.
				fileContent = myFileStream.ReadByte()
				CSums = CSums + fileContent
				CSums = CSums And &HFFs
			Catch EEx As IO.EndOfStreamException
				Flag = False
				Exit Do
			Catch Ex As OverflowException
				Flag = False
				Exit Do
			Finally
			End Try
		Loop
		
		myFileStream.Close()
		myFileStream.Dispose()
		
		DisplayStr(">> Debug: Sum result: " & CSums.ToString("X2"))
		If (optSumCSum1sCompliment.Checked = True) Then
			CSums = &HFFs - CSums
		ElseIf (optSumCSum2sCompliment.Checked = True) Then 
			' A zero sum gives 0x100 here, one past a byte; the shown callers mask with &HFF, so
			' 00 is stored or shown.
			CSums = &H100s - CSums
		End If
		
		AddCSums8bitSum = CSums
	End Function
	
	''' <summary>
	''' Adds the file as 16-bit words, high byte first when chkboxMotorolaNotation is ticked and low
	''' byte first otherwise. The outer loop runs once, because the inner loop ends only by clearing
	''' Flag.
	''' </summary>
	Private Function AddCSums16bitSum(ByVal RdFN As String) As Integer
		Dim CSums As Integer
		Dim sChr, sChr2 As Byte
		Dim s2Chr As Integer
		Dim myFileStream As FileStream
		Dim Flag As Boolean
		
		CSums = 0
		Flag = True
		
		myFileStream = New FileStream(RdFN, FileMode.Open, FileAccess.Read)
		
		Do While (Flag)
			If (chkboxMotorolaNotation.Checked = True) Then
				Do While (Flag)
					Try
						sChr = myFileStream.ReadByte()
						' For an odd-length file this second read returns -1, and the overflow
						' ends the loop before the pair is added, so the trailing single byte is
						' not summed.
						sChr2 = myFileStream.ReadByte()
						s2Chr = Convert.ToInt32(sChr) << 8
						s2Chr = s2Chr + sChr2
						CSums = CSums + s2Chr
						CSums = CSums And IHC_n64K
					Catch EEx As IO.EndOfStreamException
						Flag = False
						Exit Do
					Catch Ex As OverflowException
						Flag = False
						Exit Do
					Finally
					End Try
				Loop
			Else
				Do While (Flag)
					Try
						sChr = myFileStream.ReadByte()
						sChr2 = myFileStream.ReadByte()
						s2Chr = Convert.ToInt32(sChr2) << 8
						s2Chr = s2Chr + sChr
						CSums = CSums + s2Chr
						CSums = CSums And IHC_n64K
					Catch EEx As IO.EndOfStreamException
						Flag = False
						Exit Do
					Catch Ex As OverflowException
						Flag = False
						Exit Do
					Finally
					End Try
				Loop
			End If
		Loop
		
		myFileStream.Close()
		myFileStream.Dispose()
		
		DisplayStr(">> Debug: Sum result: " & CSums.ToString("X4"))
		If (optSumCSum1sCompliment.Checked = True) Then
			CSums = IHC_n64K - CSums
		ElseIf (optSumCSum2sCompliment.Checked = True) Then 
			' As in the 8-bit case, a zero sum gives 0x10000 with two's complement; AddAppCSums
			' stores only its two low bytes, both 00.
			CSums = &H10000 - CSums
		End If
		
		AddCSums16bitSum = CSums
	End Function
	
	''' <summary>
	''' Keeps the low 8 bits of the CRC8 result and turns it into an Integer through a two-digit hex
	''' string.
	''' </summary>
	Private Function AddCSumsCRC8(ByVal RdFN As String) As Integer
		Dim CRC As UInteger
		Dim S As String
		
		CRC = CRC8_u32CalcChksums(RdFN)
		CRC = CRC And &HFFUL
		S = CRC.ToString("X2")
		AddCSumsCRC8 = Convert.ToInt32(S, 16)
	End Function
	
	''' <summary>
	''' Keeps the low 16 bits of the CRC16 result and turns it into an Integer through a four-digit
	''' hex string.
	''' </summary>
	Private Function AddCSumsCRC16(ByVal RdFN As String) As Integer
		Dim CRC As UInteger
		Dim S As String
		
		CRC = CRC16_u32CalcChksums(RdFN)
		CRC = CRC And &HFFFFUL
		S = CRC.ToString("X4")
		AddCSumsCRC16 = Convert.ToInt32(S, 16)
	End Function
	
	''' <summary>
	''' Converting the 8-digit hex string with base 16 reads the bits as a signed Integer, so
	''' results from 0x80000000 upward come back negative with the same bit pattern.
	''' </summary>
	Private Function AddCSumsCRC32(ByVal RdFN As String) As Integer
		Dim CRC As UInteger
		Dim S As String
		
		CRC = CRC32_u32CalcChksums(RdFN)
		S = CRC.ToString("X8")
		AddCSumsCRC32 = Convert.ToInt32(S, 16)
	End Function
	
	Private Sub txtBoxMemoryStartAddress_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBoxMemoryStartAddress.KeyPress
		If Asc(eventArgs.KeyChar) = 13 Then
			txtBoxMemoryStartAddressEnter()
			txtBoxMemorySizeEnter()
		End If
	End Sub
	
	
	''' <summary>
	''' Parses a decimal or 0x-prefixed hex start address and writes it to txtStartAddr in hex
	''' without a prefix. Zero is written as "0"; other values get 4, 6 or 8 digits depending on
	''' their size.
	''' </summary>
	Private Sub txtBoxMemoryStartAddressEnter()
		Dim S As String
		Dim NumBase As String = ""
		Dim TempStr As String
		Dim Multiplier As Integer = 1
		Dim TempStartAddress As Long
		
		S = UCase(Trim(txtBoxMemoryStartAddress.Text))
		If S = "" Then
			Exit Sub
		End If
		' "0x" is only stripped when at least one digit follows it.
		If (Len(S) > 2) Then
			TempStr = Mid(S, 1, 2)
			If TempStr = "0X" Then
				NumBase = "&H"
				S = Mid(S, 3, Len(S) - 2)
			End If
		End If
		If NumBase = "&H" Then
			TempStartAddress = Convert.ToInt32(S, 16) And IHC_l32bitMasked
		Else
			TempStartAddress = Convert.ToInt32(S, 10) And IHC_l32bitMasked
		End If
		If (TempStartAddress = 0) Then
			txtStartAddr.Text = TempStartAddress.ToString("X")
		ElseIf (TempStartAddress < &H10000) Then 
			txtStartAddr.Text = TempStartAddress.ToString("X4")
		ElseIf (TempStartAddress < &H1000000) Then 
			txtStartAddr.Text = TempStartAddress.ToString("X6")
		Else 
			txtStartAddr.Text = TempStartAddress.ToString("X8")
		End If
	End Sub
	
    ''' <summary>
    ''' Every message gets a trailing CRLF, so texts that already end in CRLF leave a blank line on
    ''' FormDisplay's screen.
    ''' </summary>
    Public Sub DisplayStr(ByVal T As String)
        FormDisplay.rtextBoxScreen.AppendText(T & vbCrLf)
    End Sub
	
	Private Sub btnClearScreen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		FormDisplay.rtextBoxScreen.Clear()
	End Sub
	
	''' <summary>
	''' CheckedChanged also fires for the button being cleared, so each handler sets optBlkSplitSize
	''' only when its own button becomes checked. That value is the block size passed to the Intel
	''' HEX and S-record generators.
	''' </summary>
	Private Sub optBlk1K_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBlk1K.CheckedChanged
		If optBlk1K.Checked = True Then optBlkSplitSize = 1024
	End Sub
	
	Private Sub optBlk2K_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBlk2K.CheckedChanged
		If optBlk2K.Checked = True Then optBlkSplitSize = 2048
	End Sub
	
	Private Sub optBlk4K_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBlk4K.CheckedChanged
		If optBlk4K.Checked = True Then optBlkSplitSize = 4096
	End Sub
	
	Private Sub optBlk8K_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBlk8K.CheckedChanged
		If optBlk8K.Checked = True Then optBlkSplitSize = 8192
	End Sub
	
	Private Sub optBlk16K_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBlk16K.CheckedChanged
		If optBlk16K.Checked = True Then optBlkSplitSize = 16384
	End Sub
	
	Private Sub optBlk32K_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBlk32K.CheckedChanged
		If optBlk32K.Checked = True Then optBlkSplitSize = 32768
	End Sub
	
	Private Sub optBlk64K_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBlk64K.CheckedChanged
		If optBlk64K.Checked = True Then optBlkSplitSize = 65536
	End Sub
End Class
