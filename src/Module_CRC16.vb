' Computes a 16-bit MSB-first table-driven CRC over the bytes of a file, with the polynomial,
' initial value, final XOR and bit-reversal options all read from controls on frmAsciiHex.
' CRC16_u32CalcChksums normalizes the initial value, calls CRC16_vInit to rebuild the 256-entry
' table from the polynomial box, then folds each file byte through the table. The table and active
' polynomial are module state, so CRC16_vDisplayCRC16Table shows whichever table was loaded last.
' As a side effect, the polynomial and final-XOR boxes are rewritten in normalized form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module Module_CRC16
	''' <summary>
	''' Indices 0 to 255 are filled, each with a 16-bit value held in a UInteger.
	''' </summary>
	Dim abCRC16Tab(256) As UInteger
	''' <summary>
	''' CRCSeedActive is copied from CRCSeedNor on each table load and serves as the polynomial for
	''' both table generation and the display header.
	''' </summary>
	Dim CRCSeedNor, CRCSeedActive As UInteger

#Region "GEN CRC16 Lookup Table"
	''' <summary>
	''' Builds the MSB-first CRC-16 table. An empty polynomial defaults to 1021h. The polynomial and
	''' final XOR text are padded and cut to 4 hex digits, so "21" becomes "0021" and "11021"
	''' becomes "1021".
	''' </summary>
	Private Sub CRC16_vLoadTableSeed()
		Dim i, j As Integer
		Dim tmpci As UInteger
		Dim tmpAsc As String

		If frmAsciiHex.txtboxCRCxxPoly.Text = "" Then frmAsciiHex.txtboxCRCxxPoly.Text = "1021"
        tmpAsc = "0000" & UCase(Trim(frmAsciiHex.txtboxFinalCRCxxXor.Text))
        tmpAsc = VB.Right(tmpAsc, 4) : frmAsciiHex.txtboxFinalCRCxxXor.Text = tmpAsc
        'variables conversion
		tmpAsc = "0000" & UCase(Trim(frmAsciiHex.txtboxCRCxxPoly.Text))
        tmpAsc = VB.Right(tmpAsc, 4) : frmAsciiHex.txtboxCRCxxPoly.Text = tmpAsc
		CRCSeedNor = Convert.ToUInt32(tmpAsc, 16)
        frmAsciiHex.txtboxCRCxxPoly.Text = UCase(Trim(frmAsciiHex.txtboxCRCxxPoly.Text))
        'Seed_Active
		CRCSeedActive = CRCSeedNor
		' // **** Loading CRC-ITU Table ****
		' // **** generate table to help in compute of CRC (Normal) ****
		' for (i = 0; i < 256; i++)
		For i = 0 To 256 - 1
			' Places the index in the top byte of the 16-bit register, e.g. i = 1 gives 0100h, so
			' the eight shifts pass every index bit through bit 15.
			tmpci = i << 8
			' for (j = 0; j < 8; j++)
			For j = 0 To 8 - 1
				' if (crc & 0x8000) crc = (crc << 1) ^ CRCSeedNormalPolynomial_16;
				If (tmpci And 32768) <> 0 Then
					' The mask drops the bit shifted out of bit 15 before the polynomial XOR; with
					' 1021h, index 80h starts as 8000h and its first step gives 0000h Xor 1021h =
					' 1021h.
					tmpci = (tmpci << 1) And 65535 : tmpci = tmpci Xor CRCSeedActive
				Else
					' Bit 15 is clear here, so the shift stays within 16 bits without a mask.
					tmpci = tmpci << 1
				End If
			Next
			abCRC16Tab(i) = tmpci
		Next i
	End Sub
	Sub CRC16_vDisplayCRC16Table()
		Dim i, j, k As Integer
		Dim sTmp, sRow As String

		sTmp = " /* ***** CRC16 table for Polynomial " & CRCSeedActive.ToString("X4") & "h  */" & vbCrLf
		For i = 0 To 256 - 1 Step 8
			sRow = Space(1) & "/*" & i.ToString("X2") & "h:*/ "
			For j = 0 To 8 - 1
				k = i + j
				sRow = sRow & "0x" & Trim(abCRC16Tab(k).ToString("X4")) & ", "
			Next j
			sTmp = sTmp & sRow & vbCrLf
		Next i
		FormDisplay.rtextBoxScreen.Text = sTmp
	End Sub
#End Region

	''' <summary>
	''' CRC16_u32CalcChksums calls this on every run, so an edit to the polynomial box takes effect
	''' on the next calculation.
	''' </summary>
	Sub CRC16_vInit()
		CRC16_vLoadTableSeed()
	End Sub
	Function CRC16_u32CalcChksums(ByVal RdFN As String) As UInteger
		Dim ptrSrc As System.IO.FileStream
		Dim BoEOF As Boolean
		Dim ByteSrc As Byte
		Dim u16CRC, TmpI, TmpI1, TmpI2, TmpI3 As Integer
		Dim tmpAsc As String
		'Init Checksums
        tmpAsc = frmAsciiHex.txtboxInitValue.Text : tmpAsc = UCase(Trim(tmpAsc)) : tmpAsc = "0000" & tmpAsc : tmpAsc = VB.Right(tmpAsc, 4)
		' The initial value is padded and cut to 4 hex digits like the polynomial, so "1FFFF"
		' becomes "FFFF", and the result is written back to the box.
		frmAsciiHex.txtboxInitValue.Text = tmpAsc : u16CRC = Convert.ToUInt32(tmpAsc, 16)
		' The table must be loaded before the loop; this also normalizes the final-XOR box, which
		' is read after the loop.
		CRC16_vInit() : BoEOF = True
		ptrSrc = New System.IO.FileStream(RdFN, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Do While (BoEOF = True)
            Try ' // **** Calculating CRC per byte ****
                ' At end of file ReadByte returns -1, which cannot convert to Byte, so the
                ' OverflowException handler ends the loop.
                ByteSrc = ptrSrc.ReadByte() : TmpI1 = ByteSrc
                If frmAsciiHex.chkboxReverseDataIn.Checked = True Then
                    ' With the reverse-input option, each byte is bit-mirrored first, e.g. 01h
                    ' becomes 80h.
                    TmpI = CRC16_iReverseDatabit8(TmpI1)
                Else : TmpI = TmpI1
                End If
                ' The top CRC byte XOR the data byte selects a table entry, which is XORed into
                ' the CRC shifted left one byte and trimmed to 16 bits; from 0000h with byte 80h,
                ' the CRC becomes table(80h).
                TmpI1 = u16CRC >> 8 Xor TmpI : TmpI1 = TmpI1 And 255 : TmpI2 = (u16CRC << 8) And 65535 : TmpI3 = abCRC16Tab(TmpI1)
                u16CRC = TmpI2 Xor TmpI3 : u16CRC = u16CRC And 65535
            Catch ex1 As System.IO.EndOfStreamException
                BoEOF = False
            Catch ex2 As System.OverflowException
                BoEOF = False
            End Try
            If BoEOF = False Then
                Exit Do
            End If
        Loop
        ptrSrc.Close() : ptrSrc.Dispose()
		' The 16-bit result is mirrored before the final XOR, not after; the two orders differ
		' whenever the XOR value is not its own mirror image.
		If frmAsciiHex.chkboxRevCRCResultB4Xor.Checked = True Then u16CRC = CRC16_u32ReverseDatabit16(u16CRC)
		tmpAsc = frmAsciiHex.txtboxFinalCRCxxXor.Text
		u16CRC = u16CRC Xor Convert.ToUInt32(tmpAsc, 16)
		CRC16_u32CalcChksums = u16CRC
	End Function

    ''' <summary>
    ''' Mirrors all 32 bits, then keeps the upper half, which holds the mirrored low 16 bits: 0001h
    ''' becomes 80000000h and then 8000h.
    ''' </summary>
    Private Function CRC16_u32ReverseDatabit16(ByVal u32Data As UInteger) As UInteger
        Dim tmpu1, tmpu2, tmpR As UInteger
        Dim i As Integer

        tmpR = 0 : tmpu1 = Convert.ToUInt32("80000000", 16) : tmpu2 = 1
        For i = 1 To 32
            If (u32Data And tmpu1) <> 0 Then
                tmpR = tmpR Or tmpu2
            End If
            tmpu1 = tmpu1 >> 1 : tmpu2 = tmpu2 << 1
        Next
        CRC16_u32ReverseDatabit16 = tmpR >> 16
    End Function

	''' <summary>
	''' Mirrors the low 8 bits and ignores any bits above bit 7, e.g. 03h gives C0h.
	''' </summary>
	Private Function CRC16_iReverseDatabit8(ByVal iData As Integer) As Integer
		Dim itmp1, itmp2, iR As Integer
		Dim i As Integer

		iR = 0 : itmp1 = &H80 : itmp2 = 1
		For i = 1 To 8
            If (iData And itmp1) <> 0 Then
                iR = iR Or itmp2
            End If
            itmp1 = itmp1 >> 1 : itmp2 = itmp2 << 1
        Next
		CRC16_iReverseDatabit8 = iR
	End Function
End Module
