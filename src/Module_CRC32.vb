' Computes a 32-bit MSB-first table-driven CRC over a file's bytes, using the same frmAsciiHex
' polynomial, initial-value, final-XOR and bit-reversal controls as the 8- and 16-bit modules.
' CRC32_u32CalcChksums normalizes the initial value to 8 hex digits and calls CRC32_vInit to
' rebuild the table from the polynomial box. It then folds each byte through the table and finally
' applies the optional result reversal and the final XOR. The table and active polynomial stay in
' module state for CRC32_vDisplayCRC32Table. The polynomial box defaults to 04C11DB7h only when it
' is empty.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Module Module_CRC32
	Dim abCRC32Tab(256) As UInteger
	Dim CRCSeedNor, CRCSeedActive As UInteger
    Dim CRC32Poly As String = "04C11DB7" 'refer to Wikipedia

#Region "GEN CRC32 Lookup Table"

    Private Sub CRC32_vLoadTableSeed()
        Dim i, j As Integer
        Dim tmpci As UInteger
        Dim tmpAsc As String

        If frmAsciiHex.txtboxCRCxxPoly.Text = "" Then frmAsciiHex.txtboxCRCxxPoly.Text = "04C11DB7"
        ' Polynomial and final-XOR text are left-padded with zeros and cut to their last 8 hex
        ' digits, so "7" becomes "00000007"; the normalized text is written back to the boxes.
        tmpAsc = "00000000" & UCase(Trim(frmAsciiHex.txtboxFinalCRCxxXor.Text))
        tmpAsc = VB.Right(tmpAsc, 8) : frmAsciiHex.txtboxFinalCRCxxXor.Text = tmpAsc
        'variables conversion
        tmpAsc = "00000000" & UCase(Trim(frmAsciiHex.txtboxCRCxxPoly.Text))
        tmpAsc = VB.Right(tmpAsc, 8) : frmAsciiHex.txtboxCRCxxPoly.Text = tmpAsc
        CRCSeedNor = Convert.ToUInt32(tmpAsc, 16)
        frmAsciiHex.txtboxCRCxxPoly.Text = UCase(Trim(frmAsciiHex.txtboxCRCxxPoly.Text))
        'Seed_Active
        CRCSeedActive = CRCSeedNor
        ' // **** Loading CRC-CCITT Table ****
        ' // **** generate table to help in compute of CRC (Normal) ****
        ' for (i = 0; i < 256; i++)
        For i = 0 To 256 - 1
            ' i << 24 is an Integer and is negative for i of 80h and above; formatting it as X8
            ' and parsing it back reinterprets the bits as unsigned, e.g. i = 80h gives "80000000"
            ' and then 2147483648.
            tmpAsc = (i << 24).ToString("X8") : tmpci = Convert.ToUInt32(tmpAsc, 16)
            ' for (j = 0; j < 8; j++)
            For j = 0 To 8 - 1
                ' if (crc & 0x80000000) crc = (crc << 1) ^ CRCSeed_NormalPolynomial_32;
                If (tmpci And &HFFFFFFFF80000000UL) <> 0 Then
                    ' A UInteger left shift silently discards bit 31, so no mask is needed before
                    ' the polynomial XOR; the ULong test above effectively checks only bit 31,
                    ' since tmpci has no higher bits.
                    tmpci = tmpci << 1 : tmpci = tmpci Xor CRCSeedActive
                Else
                    tmpci = tmpci << 1
                End If
            Next
            abCRC32Tab(i) = tmpci
        Next i
    End Sub
	Sub CRC32_vDisplayCRC32Table()
		Dim i, j, k As Integer
		Dim sTmp, sRow As String

		' Uses the same layout as the other table listings, with the polynomial and the entries
		' shown in 8 hex digits.
		sTmp = " /* ***** CRC32 table for Polynomial " & CRCSeedActive.ToString("X8") & "h  */" & vbCrLf
		For i = 0 To 256 - 1 Step 8
			sRow = Space(1) & "/*" & i.ToString("X2") & "h:*/ "
			For j = 0 To 8 - 1
				k = i + j
				sRow = sRow & "0x" & Trim(abCRC32Tab(k).ToString("X8")) & ", "
			Next j
			sTmp = sTmp & sRow & vbCrLf
		Next i
		FormDisplay.rtextBoxScreen.Text = sTmp
	End Sub
#End Region

	''' <summary>
	''' Called at the start of every CRC32_u32CalcChksums run, so the table always follows the
	''' current polynomial box.
	''' </summary>
	Sub CRC32_vInit()
		CRC32_vLoadTableSeed()
	End Sub
	Function CRC32_u32CalcChksums(ByVal RdFN As String) As UInteger
		Dim ptrSrc As System.IO.FileStream
		Dim BoEOF As Boolean
		Dim ByteSrc As Byte
		Dim u32CRC, TmpI, TmpI1, TmpI2, TmpI3 As UInteger
		Dim tmpAsc As String
		'Init Checksums
        tmpAsc = frmAsciiHex.txtboxInitValue.Text : tmpAsc = UCase(Trim(tmpAsc)) : tmpAsc = "00000000" & tmpAsc : tmpAsc = VB.Right(tmpAsc, 8)
		frmAsciiHex.txtboxInitValue.Text = tmpAsc : u32CRC = Convert.ToUInt32(tmpAsc, 16)
		' Loading the table here also rewrites the final-XOR box to 8 digits, which the conversion
		' after the loop relies on.
		CRC32_vInit() : BoEOF = True
		ptrSrc = New System.IO.FileStream(RdFN, System.IO.FileMode.Open, System.IO.FileAccess.Read)
		' // **** Calculating CRC per byte (Normal) ****
		' unsigned char *pu8Buff= Some_Pointer_To_Your_Data;
		' for (i=0; i<BuffLength; i++)
		' {
		'   u32Tmp = u32CRC >> 24 Xor *pu8Buff !++; // *pu8Buff = Size_of_Byte
		'   TmpI1 = (u32CRC << 8) & 0xffffffff; TmpI2 = abCRC32Tab(u32Tmp);
		'   u32CRC = TmpI1 ^ TmpI2; u32CRC &= 0xffffffff;
		' }
        Do While (BoEOF = True)
            Try ' // **** Calculating CRC per byte ****
                ' ReadByte returns -1 at end of file, and converting that to Byte raises
                ' OverflowException, which ends the loop.
                ByteSrc = ptrSrc.ReadByte() : TmpI1 = ByteSrc
                If frmAsciiHex.chkboxReverseDataIn.Checked = True Then
                    TmpI = CRC32_iReverseDatabit8(TmpI1)
                Else : TmpI = TmpI1
                End If
                ' The top CRC byte XOR the data byte selects the entry, and the UInteger shift
                ' drops the outgoing byte, so no 32-bit mask is needed; with 04C11DB7h, initial 0
                ' and byte 01h, the CRC becomes table(01h) = 04C11DB7h.
                TmpI1 = (u32CRC >> 24) Xor TmpI : TmpI1 = TmpI1 And 255 : TmpI2 = u32CRC << 8 : TmpI3 = (abCRC32Tab(TmpI1))
                u32CRC = TmpI2 Xor TmpI3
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
		' When that option is checked, the full 32-bit result is mirrored before the final XOR is
		' applied.
		If frmAsciiHex.chkboxRevCRCResultB4Xor.Checked = True Then u32CRC = CRC32_u32ReverseDatabit32(u32CRC)
		tmpAsc = frmAsciiHex.txtboxFinalCRCxxXor.Text
		u32CRC = u32CRC Xor Convert.ToUInt32(tmpAsc, 16)
		CRC32_u32CalcChksums = u32CRC
	End Function

    ''' <summary>
    ''' Walks one mask down from bit 31 and another up from bit 0, copying each set bit to its
    ''' mirror position, e.g. 00000001h becomes 80000000h.
    ''' </summary>
    Private Function CRC32_u32ReverseDatabit32(ByVal u32Data As UInteger) As UInteger
        Dim tmpu1, tmpu2, tmpR As UInteger
        Dim i As Integer

        tmpR = 0 : tmpu1 = Convert.ToUInt32("80000000", 16) : tmpu2 = 1
        For i = 1 To 32
            If (u32Data And tmpu1) <> 0 Then
                tmpR = tmpR Or tmpu2
            End If
            tmpu1 = tmpu1 >> 1 : tmpu2 = tmpu2 << 1
        Next
        CRC32_u32ReverseDatabit32 = tmpR
    End Function

	''' <summary>
	''' Mirrors an input byte when the reverse-data option is checked, e.g. 01h becomes 80h.
	''' </summary>
	Private Function CRC32_iReverseDatabit8(ByVal iData As Integer) As Integer
		Dim itmp1, itmp2, iR As Integer
		Dim i As Integer

		iR = 0 : itmp1 = &H80 : itmp2 = 1
		For i = 1 To 8
            If (iData And itmp1) <> 0 Then
                iR = iR Or itmp2
            End If
            itmp1 = itmp1 >> 1 : itmp2 = itmp2 << 1
        Next
		CRC32_iReverseDatabit8 = iR
	End Function
End Module
