' Computes an 8-bit table-driven CRC over a file, with the polynomial, initial value, final XOR
' and bit reversal taken from frmAsciiHex controls that are shared with the 16- and 32-bit
' modules. CRC8_u32CalcChksums normalizes the initial value to 2 hex digits and calls CRC8_vInit
' to rebuild the table. It then replaces the CRC with one table lookup per byte. The table and
' active polynomial remain in module state, so CRC8_vDisplayCRC8Table lists the table from the
' most recent load.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module Module_CRC8
	''' <summary>
	''' Indices 0 to 255 are filled, each with an 8-bit value.
	''' </summary>
	Dim abCRC8Tab(256) As UInteger
	Dim CRCSeedNor, CRCSeedActive As UInteger

#Region "GEN CRC8 Lookup Table"
	''' <summary>
	''' Builds the MSB-first CRC-8 table from the polynomial box, which defaults to 07h when empty.
	''' The polynomial and final XOR text are left-padded with zeros and cut to their last 2 hex
	''' digits, so "7" becomes "07" and "1D7" becomes "D7". CRC8_u32CalcChksums reads the final XOR
	''' text only after this has run.
	''' </summary>
	Private Sub CRC8_vLoadTableSeed()
		Dim i, j As Integer
		Dim tmpci As UInteger
		Dim tmpAsc As String

		If frmAsciiHex.txtboxCRCxxPoly.Text = "" Then frmAsciiHex.txtboxCRCxxPoly.Text = "07"
		tmpAsc = "00" & UCase(Trim(frmAsciiHex.txtboxFinalCRCxxXor.Text))
        tmpAsc = VB.Right(tmpAsc, 2) : frmAsciiHex.txtboxFinalCRCxxXor.Text = tmpAsc
        'variables conversion
		tmpAsc = "00" & UCase(Trim(frmAsciiHex.txtboxCRCxxPoly.Text))
        tmpAsc = VB.Right(tmpAsc, 2) : frmAsciiHex.txtboxCRCxxPoly.Text = tmpAsc
		CRCSeedNor = Convert.ToUInt32(tmpAsc, 16)
        frmAsciiHex.txtboxCRCxxPoly.Text = UCase(Trim(frmAsciiHex.txtboxCRCxxPoly.Text))
        'Seed_Active
		CRCSeedActive = CRCSeedNor
		' // **** Loading CRC-ITU Table ****
		' // **** generate table to help in compute of CRC (Normal) ****
		' for (i = 0; i < 256; i++)
		For i = 0 To 256 - 1
			' For 8 bits the index already fills the whole register, so it needs no shift into
			' position, unlike in the wider modules.
			tmpci = i
			' for (j = 0; j < 8; j++)
			For j = 0 To 8 - 1
				' if (crc & 0x80) crc = (crc << 1) ^ CRCSeed_NormalPolynomial_8;
				If (tmpci And 128) <> 0 Then
					' Masking to 8 bits drops the outgoing top bit before the XOR; with 07h, index
					' 80h gives 00h Xor 07h = 07h on its first step.
					tmpci = (tmpci << 1) And 255 : tmpci = tmpci Xor CRCSeedActive
				Else
					' Bit 7 is clear here, so the shift stays within 8 bits.
					tmpci = tmpci << 1
				End If
			Next
			abCRC8Tab(i) = tmpci
		Next
	End Sub
	Sub CRC8_vDisplayCRC8Table()
		Dim i, j, k As Integer
		Dim sTmp, sRow As String

		' The header shows the polynomial in 2 hex digits and is followed by 32 rows of 8 entries,
		' each row tagged with its first index.
		sTmp = " /* ***** CRC8 table for Polynomial " & CRCSeedActive.ToString("X2") & "h  */ " & vbCrLf
		For i = 0 To 256 - 1 Step 8
			sRow = Space(1) & "/*" & i.ToString("X2") & "h:*/ "
			For j = 0 To 8 - 1
				k = i + j
				sRow = sRow & "0x" & Trim(abCRC8Tab(k).ToString("X2")) & ", "
			Next j
			sTmp = sTmp & sRow & vbCrLf
		Next i
		FormDisplay.rtextBoxScreen.Text = sTmp
	End Sub
#End Region

	''' <summary>
	''' Called from CRC8_u32CalcChksums on every run, so the table follows the current polynomial
	''' box.
	''' </summary>
	Sub CRC8_vInit()
		CRC8_vLoadTableSeed()
	End Sub
	Function CRC8_u32CalcChksums(ByVal RdFN As String) As UInteger
		Dim ptrSrc As System.IO.FileStream
		Dim BoEOF As Boolean
		Dim ByteSrc As Byte
		Dim u8CRC, TmpI, TmpI1, TmpI2, TmpI3 As Integer
		Dim tmpAsc As String
		'Init Checksums
		tmpAsc = frmAsciiHex.txtboxInitValue.Text : tmpAsc = UCase(Trim(tmpAsc)) : tmpAsc = "00" & tmpAsc : tmpAsc = VB.Right(tmpAsc, 2)
		' The initial-value text is padded and cut to 2 hex digits and then written back, so "1FF"
		' becomes "FF".
		frmAsciiHex.txtboxInitValue.Text = tmpAsc : u8CRC = Convert.ToUInt32(tmpAsc, 16)
		CRC8_vInit() : BoEOF = True
		ptrSrc = New System.IO.FileStream(RdFN, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Do While (BoEOF = True)
            Try ' // **** Calculating CRC per byte ****
                ' The -1 that ReadByte returns at end of file fails the Byte conversion with
                ' OverflowException, which ends the loop.
                ByteSrc = ptrSrc.ReadByte() : TmpI1 = ByteSrc
                If frmAsciiHex.chkboxReverseDataIn.Checked = True Then
                    TmpI = CRC8_iReverseDatabit8(TmpI1)
                Else : TmpI = TmpI1
                End If
                ' For an 8-bit CRC the whole register is shifted out, so the new CRC is just
                ' table(CRC Xor byte): the (TmpI2 << 8) term lies above bit 7, and the And 255 on
                ' the next line clears it. For example, CRC 00h, byte 01h and polynomial 07h give
                ' table(01h) = 07h.
                TmpI1 = (u8CRC Xor TmpI) : TmpI1 = TmpI1 And 255 : TmpI2 = u8CRC And 255 : TmpI3 = abCRC8Tab(TmpI1)
                u8CRC = (TmpI2 << 8) Xor TmpI3 : u8CRC = u8CRC And 255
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
		' When that option is checked, the 8-bit result is mirrored before the final XOR is
		' applied.
		If frmAsciiHex.chkboxRevCRCResultB4Xor.Checked = True Then u8CRC = CRC8_u32ReverseDatabit8(u8CRC)
		tmpAsc = frmAsciiHex.txtboxFinalCRCxxXor.Text
		u8CRC = u8CRC Xor Convert.ToUInt32(tmpAsc, 16)
		CRC8_u32CalcChksums = u8CRC
	End Function

    ''' <summary>
    ''' Mirrors all 32 bits, then keeps the top byte, which holds the mirrored low 8 bits: 01h
    ''' becomes 80000000h and then 80h.
    ''' </summary>
    Private Function CRC8_u32ReverseDatabit8(ByVal u32Data As UInteger) As UInteger
        Dim tmpu1, tmpu2, tmpR As UInteger
        Dim i As Integer

        tmpR = 0 : tmpu1 = Convert.ToUInt32("80000000", 16) : tmpu2 = 1
        For i = 1 To 32
            If (u32Data And tmpu1) <> 0 Then
                tmpR = tmpR Or tmpu2
            End If
            tmpu1 = tmpu1 >> 1 : tmpu2 = tmpu2 << 1
        Next
        CRC8_u32ReverseDatabit8 = tmpR >> 24
    End Function

	''' <summary>
	''' Mirrors each input byte when the reverse-data option is checked, e.g. 0Fh becomes F0h.
	''' </summary>
	Private Function CRC8_iReverseDatabit8(ByVal iData As Integer) As Integer
		Dim itmp1, itmp2, iR As Integer
		Dim i As Integer

		iR = 0 : itmp1 = &H80 : itmp2 = 1
		For i = 1 To 8
            If (iData And itmp1) <> 0 Then
                iR = iR Or itmp2
            End If
            itmp1 = itmp1 >> 1 : itmp2 = itmp2 << 1
        Next
		CRC8_iReverseDatabit8 = iR
	End Function
End Module
