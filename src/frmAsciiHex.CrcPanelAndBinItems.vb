' Handles the form's split-size entry, the CRC options panel and the BIN header item list.
' Split-size text typed by the user is parsed into optBlkSplitSize, capped, and echoed when split
' output is switched on. The checksum and CRC radio buttons swap the sum and CRC panels, relabel
' ten preset buttons and load a preset into the init, final XOR, polynomial and reflection
' controls. Each preset click then calls the init routine for the checked width, and the table and
' calculate buttons dispatch to that width's routines. BIN header items are checked and encoded
' with a leading marker ({, (, @ or none) as they are added to lvBinHeader, and clicking an item
' decodes that marker back into the option buttons and text boxes.
#Region " Imports "

Imports System
Imports System.Runtime.InteropServices ' Memory copy
Imports Microsoft.VisualBasic.Constants
Imports Microsoft.VisualBasic 'PrintLine()
Imports System.IO

Imports System.Text                         'Stringbuilder

Imports System.Xml 'XML
Imports System.Resources

Imports VB = Microsoft.VisualBasic

Imports System.Math

#End Region

Partial Public Class frmAsciiHex
    Inherits System.Windows.Forms.Form

#Region " Binary file slitting "


    ''' <summary>
    ''' Runs on both check and uncheck, but the text is parsed only while the option is checked. A
    ''' trailing K or k multiplies by 1024 and a 0x or 0X prefix selects base 16, so "2K" gives
    ''' 2048, "0x200" gives 512 and "0x1K" gives 1024. The result is capped at 514048 and stored in
    ''' optBlkSplitSize.
    ''' </summary>
    Private Sub optBlkUserDefine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBlkUserDefine.CheckedChanged
        Dim iSplitBlkSize As Integer
        Dim tempstr As String
        Dim UseAsFileSize As Integer

        tempstr = Trim(txtboxOptBlkSizeUserDefine.Text)
        ' Multiplier stays 1 unless a K suffix is found, so plain numbers are taken as bytes.
        UseAsFileSize = 1 '1=byte
        If (optBlkUserDefine.Checked) Then
            ' The suffix is stripped before the prefix test, so "0x1K" loses its K first and the
            ' remaining "0x1" still parses as hex.
            If (UCase(Microsoft.VisualBasic.Right(tempstr, 1)) = "K") Then
                UseAsFileSize = 1024 '1024 byte = 1K
                ' Drops only the last character, which is the K just matched.
                tempstr = Mid(tempstr, 1, (Len(tempstr) - 1))
            End If
            Try
                ' Mid returns fewer characters on short text, so a one-character entry such as "5"
                ' never matches the prefix and goes to base 10.
                If (UCase(Mid(tempstr, 1, 2)) = "0X") Then
                    tempstr = Mid(tempstr, 3, (Len(tempstr) - 2))
                    iSplitBlkSize = Convert.ToInt32(tempstr, 16)
                Else
                    iSplitBlkSize = Convert.ToInt32(tempstr, 10)
                End If
            Catch ex As Exception
                ' Text that is empty or not valid in the chosen base keeps the block size as it was.
                MsgBox("The Split segment file size is not a number!", MsgBoxStyle.Information, "Warning")
                Exit Sub
            End Try

            ' Worked example: "500K" becomes 500 * 1024 = 512000, which is under the cap. "503K"
            ' becomes 515072, which is over the cap and is clamped below with a warning.
            iSplitBlkSize = iSplitBlkSize * UseAsFileSize
            If (iSplitBlkSize > 514048) Then ' 514048=512K -512bytes (Safety force the length)
                tempstr = "The Split segment file size is more than the allow 512K and is limit to 512K!"
                MsgBox(tempstr, MsgBoxStyle.Information, "Warning")
                iSplitBlkSize = 514048
            End If

            ' The stored size only changes while this option is selected.
            If (optBlkUserDefine.Checked) Then
                optBlkSplitSize = iSplitBlkSize
            End If
        End If

    End Sub

    ' Segment file split
    Private Sub chkboxSplitFileOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkboxSplitFileOut.CheckedChanged
        Dim tempstr As String
        ' Segment file split
        If (chkboxSplitFileOut.Checked) Then
            ' Str puts a leading space before positive numbers, and the byte remainder follows the
            ' K directly, so 1536 shows " 1K512" and 2048 shows " 2K0".
            tempstr = "Split segment file size = " & Str(optBlkSplitSize \ 1024) + "K" + Trim(Str(optBlkSplitSize Mod 1024)) + vbCrLf
            DisplayStr(tempstr)
        End If
    End Sub

#End Region


    ' CRC Panel
    ' Change between Normal CRC pattern base on Polynominal to Reverse CRC pattern Polynominal

#Region " Generate the CRC32 Table "

    ''' <summary>
    ''' CRC-8 and CRC-16 are tested explicitly, so the CRC-32 routines run whenever neither of them
    ''' is checked. For each width the init routine is called before its display routine.
    ''' </summary>
    Private Sub btnGenCRC32Table_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenCRC32Table.Click
        If (optCRC8.Checked = True) Then
            Call CRC8_vInit()
            Call CRC8_vDisplayCRC8Table()
        ElseIf (optCRC16.Checked = True) Then
            Call CRC16_vInit()
            Call CRC16_vDisplayCRC16Table()
        Else
            Call CRC32_vInit()
            Call CRC32_vDisplayCRC32Table()
        End If
    End Sub

#End Region

#Region " CheckSums and CRC select handler "

    ''' <summary>
    ''' Selecting no check leaves both panels as they were.
    ''' </summary>
    Private Sub optChksumsNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChksumsNone.CheckedChanged
        ' Do nothing, No check is selected.
    End Sub
    ''' <summary>
    ''' Shows the sum panel and hides the CRC panel, enabling it from the shared
    ''' Form1_boCSumPanelEnabled flag. This also runs when the option is being unchecked. DoEvents
    ''' lets the panel swap repaint before the handler returns.
    ''' </summary>
    Private Sub optChksums8BitSum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChksums8BitSum.CheckedChanged
        panelSumCSum.Visible = True
        panelCRC.Visible = False
        panelSumCSum.Enabled = Form1_boCSumPanelEnabled
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Same panel switch as the 8-bit sum handler; the two sum options share one panel.
    ''' </summary>
    Private Sub optChksums16BitSum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optChksums16BitSum.CheckedChanged
        panelSumCSum.Visible = True
        panelCRC.Visible = False
        panelSumCSum.Enabled = Form1_boCSumPanelEnabled
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' The panel swap runs on check and uncheck, but the ten preset labels, the default preset and
    ''' the caption change apply only when CRC-8 becomes checked.
    ''' </summary>
    Private Sub optCRC8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCRC8.CheckedChanged
        Dim tempstr As String

        panelSumCSum.Visible = False
        panelCRC.Visible = True
        panelCRC.Enabled = Form1_boCSumPanelEnabled
        If (optCRC8.Checked = True) Then
            btnSetCRCType0.Text = "CCITT-8"
            btnSetCRCType1.Text = "CTMA2000"
            btnSetCRCType2.Text = "DARC"
            btnSetCRCType3.Text = "DVB-S2"
            btnSetCRCType4.Text = "EBU"
            btnSetCRCType5.Text = "I-CODE"
            btnSetCRCType6.Text = "ITU"
            btnSetCRCType7.Text = "MAXIM"
            btnSetCRCType8.Text = "ROHC"
            btnSetCRCType9.Text = "WCDMA"

            btnSetCRCType0.Visible = True
            btnSetCRCType1.Visible = True
            btnSetCRCType2.Visible = True
            btnSetCRCType3.Visible = True
            btnSetCRCType4.Visible = True
            btnSetCRCType5.Visible = True
            btnSetCRCType6.Visible = True
            btnSetCRCType7.Visible = True
            btnSetCRCType8.Visible = True
            btnSetCRCType9.Visible = True

            ' Loads preset 0 into the text boxes without calling CRC8_vInit, unlike a click on
            ' preset button 0.
            Call btnSetCRCType0Default() 'Default setting
            tempstr = btnGenCRC32Table.Text
            ' Only the width tag in the caption changes: a caption containing "CRC-32" or "CRC-16"
            ' gets "CRC-8" in its place and keeps the rest of its wording.
            tempstr = tempstr.Replace("CRC-16", "CRC-8")
            tempstr = tempstr.Replace("CRC-32", "CRC-8")
            btnGenCRC32Table.Text = tempstr
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Same pattern as the CRC-8 handler, with the CRC-16 preset labels and caption tag.
    ''' </summary>
    Private Sub optCRC16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCRC16.CheckedChanged
        Dim tempstr As String

        panelSumCSum.Visible = False
        panelCRC.Visible = True
        panelCRC.Enabled = Form1_boCSumPanelEnabled
        If (optCRC16.Checked = True) Then
            btnSetCRCType0.Text = "CRC-CCITT"
            btnSetCRCType1.Text = "ARC"
            btnSetCRCType2.Text = "AUG-CCITT"
            btnSetCRCType3.Text = "BUYPASS"
            btnSetCRCType4.Text = "CDMA2000"
            btnSetCRCType5.Text = "MAXIM"
            btnSetCRCType6.Text = "CRC-A"
            btnSetCRCType7.Text = "KERMIT"
            btnSetCRCType8.Text = "MODBUS"
            btnSetCRCType9.Text = "XMODEM"

            btnSetCRCType0.Visible = True
            btnSetCRCType1.Visible = True
            btnSetCRCType2.Visible = True
            btnSetCRCType3.Visible = True
            btnSetCRCType4.Visible = True
            btnSetCRCType5.Visible = True
            btnSetCRCType6.Visible = True
            btnSetCRCType7.Visible = True
            btnSetCRCType8.Visible = True
            btnSetCRCType9.Visible = True

            Call btnSetCRCType0Default() 'Default setting
            tempstr = btnGenCRC32Table.Text
            tempstr = tempstr.Replace("CRC-8", "CRC-16")
            tempstr = tempstr.Replace("CRC-32", "CRC-16")
            btnGenCRC32Table.Text = tempstr
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Same pattern for CRC-32. Only nine presets are labelled here, so button 9 gets "N/A" and is
    ''' hidden.
    ''' </summary>
    Private Sub optCRC32_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCRC32.CheckedChanged
        Dim tempstr As String

        panelSumCSum.Visible = False
        panelCRC.Visible = True
        panelCRC.Enabled = Form1_boCSumPanelEnabled
        If (optCRC32.Checked = True) Then

            btnSetCRCType0.Text = "CCITT-32"
            btnSetCRCType1.Text = "CRC32C"
            btnSetCRCType2.Text = "CRC32D"
            btnSetCRCType3.Text = "CRC32Q"

            btnSetCRCType4.Text = "POSIX"
            btnSetCRCType5.Text = "BZIP2"
            btnSetCRCType6.Text = "MPEG2"
            btnSetCRCType7.Text = "JAMCRC"
            btnSetCRCType8.Text = "XFER"
            btnSetCRCType9.Text = "N/A"

            btnSetCRCType0.Visible = True
            btnSetCRCType1.Visible = True
            btnSetCRCType2.Visible = True
            btnSetCRCType3.Visible = True
            btnSetCRCType4.Visible = True
            btnSetCRCType5.Visible = True
            btnSetCRCType6.Visible = True
            btnSetCRCType7.Visible = True
            btnSetCRCType8.Visible = True
            ' Hidden, so the CRC-32 values in btnSetCRCType9_Click are not reachable from the
            ' panel while CRC-32 is selected.
            btnSetCRCType9.Visible = False

            Call btnSetCRCType0Default() 'Default setting
            tempstr = btnGenCRC32Table.Text
            tempstr = tempstr.Replace("CRC-8", "CRC-32")
            tempstr = tempstr.Replace("CRC-16", "CRC-32")
            btnGenCRC32Table.Text = tempstr
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Writes the same values as btnSetCRCType0_Click but calls no init routine. Its Else branch
    ''' also covers the case where no CRC option is checked, whereas the click handler changes
    ''' nothing then.
    ''' </summary>
    Private Sub btnSetCRCType0Default()
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "00"       'd= 0
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "07"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "FFFF"       'd= 65535
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "1021"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False

        Else ' CRC32

            txtboxInitValue.Text = "FFFFFFFF"
            txtboxFinalCRCxxXor.Text = "FFFFFFFF"
            txtboxCRCxxPoly.Text = "04C11DB7"
            chkboxReverseDataIn.Checked = True
            chkboxRevCRCResultB4Xor.Checked = True

        End If
    End Sub
    ''' <summary>
    ''' Each preset button writes width-specific init, final XOR and polynomial hex text, then sets
    ''' the two reflection boxes and calls the init routine for that width. The hex text has 2, 4 or
    ''' 8 digits for 8, 16 or 32 bits. Every preset sets both reflection boxes to the same value.
    ''' </summary>
    Private Sub btnSetCRCType0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType0.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "00"       'd= 0
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "07"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "FFFF"       'd= 65535
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "1021"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "FFFFFFFF"
            txtboxFinalCRCxxXor.Text = "FFFFFFFF"
            txtboxCRCxxPoly.Text = "04C11DB7"
            chkboxReverseDataIn.Checked = True
            chkboxRevCRCResultB4Xor.Checked = True
            Call CRC32_vInit()

        End If
    End Sub
    ''' <summary>
    ''' CRC-8 preset 1 starts from FF with polynomial 9B. The CRC-16 and CRC-32 presets here turn
    ''' reflection on.
    ''' </summary>
    Private Sub btnSetCRCType1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType1.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "FF"
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "9B"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "0000"
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "8005"
            chkboxReverseDataIn.Checked = True ' Reverse CRC
            chkboxRevCRCResultB4Xor.Checked = True ' Reverse CRC
            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "FFFFFFFF"
            txtboxFinalCRCxxXor.Text = "FFFFFFFF"
            txtboxCRCxxPoly.Text = "1EDC6F41"
            chkboxReverseDataIn.Checked = True ' Reverse CRC
            chkboxRevCRCResultB4Xor.Checked = True
            Call CRC32_vInit()

        End If
    End Sub
    ''' <summary>
    ''' The CRC-16 preset uses the same 1021 polynomial as preset 0 but starts from 1D0F with
    ''' reflection off.
    ''' </summary>
    Private Sub btnSetCRCType2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType2.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "00"       'd= 0
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "39"
            chkboxReverseDataIn.Checked = True
            chkboxRevCRCResultB4Xor.Checked = True
            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "1D0F"
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "1021"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "FFFFFFFF"
            txtboxFinalCRCxxXor.Text = "FFFFFFFF"
            txtboxCRCxxPoly.Text = "A833982B"
            chkboxReverseDataIn.Checked = True
            chkboxRevCRCResultB4Xor.Checked = True
            Call CRC32_vInit()

        End If
    End Sub
    ''' <summary>
    ''' The CRC-16 preset uses polynomial 8005 like preset 1 but with zero init and no reflection.
    ''' The CRC-32 preset uses all-zero init and XOR.
    ''' </summary>
    Private Sub btnSetCRCType3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType3.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "00"       'd= 0
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "D5"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "0000"
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "8005"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "00000000"
            txtboxFinalCRCxxXor.Text = "00000000"   'd= 0
            txtboxCRCxxPoly.Text = "814141AB"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC32_vInit()

        End If
    End Sub
    ''' <summary>
    ''' The CRC-32 preset keeps the preset 0 polynomial but starts from zero, still XORs with
    ''' FFFFFFFF at the end, and leaves reflection off.
    ''' </summary>
    Private Sub btnSetCRCType4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType4.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "FF"
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "1D"
            chkboxReverseDataIn.Checked = True
            chkboxRevCRCResultB4Xor.Checked = True
            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "FFFF"       'd= 65535
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "C867"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "00000000"
            txtboxFinalCRCxxXor.Text = "FFFFFFFF"
            txtboxCRCxxPoly.Text = "04C11DB7"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC32_vInit()

        End If
    End Sub
    ''' <summary>
    ''' The CRC-16 preset is preset 1 with a final XOR of FFFF. The CRC-32 preset is preset 0 with
    ''' reflection off.
    ''' </summary>
    Private Sub btnSetCRCType5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType5.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "FD"
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "1D"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "0000"
            txtboxFinalCRCxxXor.Text = "FFFF"
            txtboxCRCxxPoly.Text = "8005"
            chkboxReverseDataIn.Checked = True ' Reverse CRC
            chkboxRevCRCResultB4Xor.Checked = True ' Reverse CRC

            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "FFFFFFFF"
            txtboxFinalCRCxxXor.Text = "FFFFFFFF"
            txtboxCRCxxPoly.Text = "04C11DB7"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC32_vInit()

        End If
    End Sub
    ''' <summary>
    ''' The CRC-8 preset is the only CRC-8 entry with a non-zero final XOR (55). The CRC-32 preset
    ''' is preset 0 with reflection off and no final XOR.
    ''' </summary>
    Private Sub btnSetCRCType6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType6.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "00"       'd= 0
            txtboxFinalCRCxxXor.Text = "55"
            txtboxCRCxxPoly.Text = "07"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "C6C6"
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "1021"
            chkboxReverseDataIn.Checked = True ' Reverse CRC
            chkboxRevCRCResultB4Xor.Checked = True ' Reverse CRC

            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "FFFFFFFF"
            txtboxFinalCRCxxXor.Text = "00000000"   'd= 0
            txtboxCRCxxPoly.Text = "04C11DB7"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC32_vInit()

        End If
    End Sub
    ''' <summary>
    ''' The CRC-32 preset is preset 0 without the final XOR, with reflection kept on.
    ''' </summary>
    Private Sub btnSetCRCType7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType7.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "00"       'd= 0
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "31"
            chkboxReverseDataIn.Checked = True ' Reverse CRC
            chkboxRevCRCResultB4Xor.Checked = True ' Reverse CRC

            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "0000"
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "1021"
            chkboxReverseDataIn.Checked = True ' Reverse CRC
            chkboxRevCRCResultB4Xor.Checked = True ' Reverse CRC

            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "FFFFFFFF"
            txtboxFinalCRCxxXor.Text = "00000000"   'd= 0
            txtboxCRCxxPoly.Text = "04C11DB7"
            chkboxReverseDataIn.Checked = True ' Reverse CRC
            chkboxRevCRCResultB4Xor.Checked = True ' Reverse CRC
            Call CRC32_vInit()

        End If
    End Sub
    ''' <summary>
    ''' The CRC-32 values here are identical to those in btnSetCRCType9_Click: zero init and XOR,
    ''' polynomial 000000AF, no reflection.
    ''' </summary>
    Private Sub btnSetCRCType8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType8.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "FF"
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "07"
            chkboxReverseDataIn.Checked = True ' Reverse CRC
            chkboxRevCRCResultB4Xor.Checked = True ' Reverse CRC
            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "FFFF"       'd= 65535
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "8005"
            chkboxReverseDataIn.Checked = True ' Reverse CRC
            chkboxRevCRCResultB4Xor.Checked = True ' Reverse CRC
            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "00000000"
            txtboxFinalCRCxxXor.Text = "00000000"   'd= 0
            txtboxCRCxxPoly.Text = "000000AF"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC32_vInit()

        End If
    End Sub
    ''' <summary>
    ''' The CRC-8 preset reuses preset 1's 9B polynomial but starts from 00 with reflection on.
    ''' </summary>
    Private Sub btnSetCRCType9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetCRCType9.Click
        If (optCRC8.Checked = True) Then

            txtboxInitValue.Text = "00"       'd= 0
            txtboxFinalCRCxxXor.Text = "00"   'd= 0
            txtboxCRCxxPoly.Text = "9B"
            chkboxReverseDataIn.Checked = True
            chkboxRevCRCResultB4Xor.Checked = True
            Call CRC8_vInit()

        ElseIf (optCRC16.Checked = True) Then

            txtboxInitValue.Text = "0000"
            txtboxFinalCRCxxXor.Text = "0000"   'd= 0
            txtboxCRCxxPoly.Text = "1021"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC16_vInit()

        ElseIf (optCRC32.Checked = True) Then

            txtboxInitValue.Text = "00000000"
            txtboxFinalCRCxxXor.Text = "00000000"   'd= 0
            txtboxCRCxxPoly.Text = "000000AF"
            chkboxReverseDataIn.Checked = False
            chkboxRevCRCResultB4Xor.Checked = False
            Call CRC32_vInit()

        End If
    End Sub

#End Region

#Region " Calculation Chksums "

    ''' <summary>
    ''' Each width reads the same file, DataForChksumsCalc.tmp under TempFolder. When a sum option
    ''' is selected no branch matches and nothing is calculated.
    ''' </summary>
    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        Dim RdFN As String

        RdFN = TempFolder & "\" & "DataForChksumsCalc.tmp"

        If (optCRC8.Checked = True) Then
            Call btnCalc_CRC8(RdFN)
        ElseIf (optCRC16.Checked = True) Then
            Call btnCalc_CRC16(RdFN)
        ElseIf (optCRC32.Checked = True) Then
            Call btnCalc_CRC32(RdFN)
        End If
    End Sub
    Private Sub btnCalc_CRC8(ByVal RdFN As String)
        Dim tempUInt32 As UInt32
        Dim TempStr As String

        ' Only the low 8 bits are kept, so a returned 0x1A7 is shown as "A7h".
        tempUInt32 = CRC8_u32CalcChksums(RdFN)
        tempUInt32 = tempUInt32 And &HFF
        TempStr = "CRC8 Hash: " + tempUInt32.ToString("X2") + "h ("
        TempStr = TempStr + IHC_iProgramAddrLo.ToString("X6") + "h - "
        TempStr = TempStr + IHC_iProgramAddrHi.ToString("X6") + "h)"
        DisplayStr(TempStr)
    End Sub
    Private Sub btnCalc_CRC16(ByVal RdFN As String)
        Dim tempUInt32 As UInt32
        Dim TempStr As String

        ' The result is masked with IHC_n64K before it is printed as four hex digits.
        tempUInt32 = CRC16_u32CalcChksums(RdFN)
        tempUInt32 = tempUInt32 And IHC_n64K
        TempStr = "CRC16 Hash: " + tempUInt32.ToString("X4") + "h ("
        TempStr = TempStr + IHC_iProgramAddrLo.ToString("X6") + "h - "
        TempStr = TempStr + IHC_iProgramAddrHi.ToString("X6") + "h)"
        DisplayStr(TempStr)
    End Sub
    ''' <summary>
    ''' The CRC-32 result is printed unmasked as eight hex digits. All three widths append the
    ''' IHC_iProgramAddrLo to IHC_iProgramAddrHi range as six digits, so 0x8000 shows as "008000h".
    ''' </summary>
    Private Sub btnCalc_CRC32(ByVal RdFN As String)
        Dim tempUInt32 As UInt32
        Dim TempStr As String

        tempUInt32 = CRC32_u32CalcChksums(RdFN)
        TempStr = "CRC32 Hash: " + tempUInt32.ToString("X8") + "h ("
        TempStr = TempStr + IHC_iProgramAddrLo.ToString("X6") + "h - "
        TempStr = TempStr + IHC_iProgramAddrHi.ToString("X6") + "h)"
        DisplayStr(TempStr)
    End Sub

#End Region

#Region " double-clicked select the searching area "

    ''' <summary>
    ''' Only an exact match with the fixed string reveals the table and calculate buttons. Nothing
    ''' here hides them again, and a wrong entry is ignored silently.
    ''' </summary>
    Private Sub panelCRC_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panelCRC.DoubleClick
        Dim str As String
        str = InputBox("Enter the Password", "", , , )
        If (str = "<PASSWORD>") Then
            btnGenCRC32Table.Visible = True
            btnCalc.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The first selected item decides the action: if it is unchecked, every item is checked;
    ''' otherwise every item is unchecked. An empty list or no selection does nothing.
    ''' </summary>
    Private Sub chklistboxSegS19_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chklistboxSegS19.MouseDoubleClick
        Dim NoOfItem As Integer
        Dim ii As Integer

        NoOfItem = chklistboxSegS19.Items.Count - 1
        If (NoOfItem >= 0) Then
            For ii = 0 To NoOfItem
                If (chklistboxSegS19.GetSelected(ii)) Then ' found the selected item
                    ' Indeterminate is not Unchecked, so a double click on an indeterminate item
                    ' clears the whole list.
                    If (chklistboxSegS19.GetItemCheckState(ii) = CheckState.Unchecked) Then
                        Call CheckedSelectSegmentS19(True)
                    Else
                        Call CheckedSelectSegmentS19(False)
                    End If
                    Exit For ' Exit the For-Loop
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Applies one state to every item. The state is held in an Integer and converted back to
    ''' CheckState by SetItemCheckState. An empty list makes the loop run zero times.
    ''' </summary>
    Private Sub CheckedSelectSegmentS19(ByVal boChkStatus As Boolean)
        Dim ii, ChkStatus As Integer
        Dim NoOfItem As Integer

        NoOfItem = chklistboxSegS19.Items.Count - 1
        If (boChkStatus) Then ChkStatus = CheckState.Checked Else ChkStatus = CheckState.Unchecked
        For ii = 0 To NoOfItem
            chklistboxSegS19.SetItemCheckState(ii, ChkStatus)
        Next
    End Sub

#End Region

#Region " BIN file Header Date entry "

    Private Sub btnItemAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemAdd.Click
        Call ItemAdd()
    End Sub
    ''' <summary>
    ''' Reads name, byte length and data from the text boxes, checks them against the selected data
    ''' type, and appends a three-column row to lvBinHeader. The byte length is checked before the
    ''' name. Any failed check shows a message and adds nothing.
    ''' </summary>
    Private Sub ItemAdd()
        Dim NewItemIndx As Integer
        Dim BinItem As String
        Dim BinItemLen As String
        Dim BinItemData As String
        Dim BinItemByteLen As Integer

        ' BIN Item Name
        ' BIN item header length, 
        ' BIN Item data

        ' Enter the data
        BinItem = txtBINItemName.Text  ' BIN Item Name
        ' Kept as typed; the length column later stores this text, not the parsed number, so an
        ' empty box gives an empty length cell with a parsed length of 0.
        BinItemLen = txtBINItemByteLen.Text   ' BIN item header length
        BinItemData = txtBINItemData.Text   ' BIN Item data

        'Convert the Byte-length into integer
        If Not Integer.TryParse("0" & BinItemLen, BinItemByteLen) Then
            MsgBox("Please enter the Byte length as a number!", MsgBoxStyle.Critical, "Warning")
            Exit Sub
        End If

        ' Formating the BIN data base on the option selected
        If (BinItem = "") Then
            MsgBox("Please enter the Item name!", MsgBoxStyle.Critical, "Warning")
            Exit Sub
        End If

        ' The stored data starts with a marker that lvBinHeader_MouseClick reads back: braces for
        ' ASCII, parentheses for checksums, @ for the three segment options, and none for Hex-BCD.
        ' The segment options take the text as is, with no length check.
        If (optBinAscii.Checked = True) Then
            ' Formating the ASCII data
            If (Len(BinItemData) > BinItemByteLen) Then
                MsgBox("Ascii bytes is more than" & Str(BinItemByteLen) & " bytes!", MsgBoxStyle.Critical, "Warning")
                Exit Sub
            End If
            ' Padding with spaces and then cutting to the byte length fixes the width: "AB" with
            ' length 4 becomes "{AB  }".
            BinItemData = BinItemData & Space(BinItemByteLen)
            BinItemData = "{" & Mid(BinItemData, 1, BinItemByteLen) & "}"
        ElseIf (optCheckSums.Checked = True) Then
            ' Formating the CheckSums data
            If (Len(BinItemData) > (BinItemByteLen * 2)) Then
                MsgBox("Checksums bytes is more than" & Str(BinItemByteLen) & " bytes!", MsgBoxStyle.Critical, "Warning")
                Exit Sub
            End If
            If (Len(BinItemData) < (BinItemByteLen * 2)) Then
                MsgBox("Checksums bytes is less than" & Str(BinItemByteLen) & " bytes!", MsgBoxStyle.Critical, "Warning")
                Exit Sub
            End If
            BinItemData = "(" & BinItemData & ")"
        ElseIf (optBinSegCount.Checked = True) Then
            ' Number of segment
            BinItemData = "@" & BinItemData
        ElseIf (optBinSegAddress.Checked = True) Then
            ' Segment Address
            BinItemData = "@" & BinItemData
        ElseIf (optBinSegSize.Checked = True) Then
            ' Segment Size
            BinItemData = "@" & BinItemData
        Else
            ' Formating the BIN-Hex-BCD data
            BinItemData = BinItemData.Replace("0x", "")
            ' Replace is case-sensitive, so only a lowercase "0x" and every lowercase "h" anywhere
            ' are removed; "0X12" and "12H" stay unchanged.
            BinItemData = BinItemData.Replace("h", "")
            ' Empty or one-character data is zero-padded to one byte and written back to the text
            ' box before the length checks, so "0x5" becomes "05".
            If (BinItemData = "") Then
                BinItemData = "00" & BinItemData
                txtBINItemData.Text = BinItemData
            ElseIf (BinItemData.Length = 1) Then
                BinItemData = "0" & BinItemData
                txtBINItemData.Text = BinItemData
            End If
            ' Hex-BCD text must also be exactly two characters per byte: "05" passes with length 1
            ' and fails the check below with length 2.
            If (Len(BinItemData) > (BinItemByteLen * 2)) Then
                MsgBox("Hex-BCD bytes is more than" & Str(BinItemByteLen) & " bytes!", MsgBoxStyle.Critical, "Warning")
                Exit Sub
            End If
            If (Len(BinItemData) < (BinItemByteLen * 2)) Then
                MsgBox("Hex-BCD bytes is less than" & Str(BinItemByteLen) & " bytes!", MsgBoxStyle.Critical, "Warning")
                Exit Sub
            End If
        End If

        ' Add item into the list box
        lvBinHeader.Items.Add(BinItem)
        NewItemIndx = lvBinHeader.Items.Count - 1
        ' Columns are name (item text), length text, then the encoded data, which is the order
        ' lvBinHeader_MouseClick reads them back in.
        lvBinHeader.Items.Item(NewItemIndx).SubItems.Add(BinItemLen)
        lvBinHeader.Items.Item(NewItemIndx).SubItems.Add(BinItemData)

        ' Selecting and focusing the new row lets a following click or key act on it.
        lvBinHeader.Items.Item(NewItemIndx).Selected = True 'to select the current added item
        lvBinHeader.Items.Item(NewItemIndx).Focused = True 'to focus the current added item
        lvBinHeader.Focus() ' to set focus on lv
    End Sub

    ''' <summary>
    ''' Asks a Yes/No question with English and Chinese text; only a Yes clears the list.
    ''' </summary>
    Private Sub btnBinHeaderClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBinHeaderClear.Click
        Dim Response As Integer
        Dim ErrStr As String
        ErrStr = "New Setting: Clear all BIN Header information? " & vbCrLf & vbCrLf
        ErrStr = ErrStr & "新配置: 清除全部BIN资料?"

        Response = MsgBox(ErrStr, MsgBoxStyle.YesNo, "Warning 警示")  ' Display Message.
        If (Response = vbYes) Then    ' User chose Yes.
            Call BinHeaderClearAll()
        End If
    End Sub
    ''' <summary>
    ''' Appends one row whose text is "123", with no length or data columns.
    ''' </summary>
    Private Sub BinHeaderAddItem()
        Dim NewItemIndx As Integer

        NewItemIndx = lvBinHeader.Items.Count - 1

        lvBinHeader.Items.Add("123") 'Add empty item
    End Sub
    Private Sub BinHeaderClearAll()
        'this will clear items in a ListView
        Dim itemIndx As Integer

        ' Removing from the last index down keeps the remaining indices valid as rows are removed.
        For itemIndx = lvBinHeader.Items.Count - 1 To 0 Step -1
            lvBinHeader.Items(itemIndx).Remove()
        Next
    End Sub

    ''' <summary>
    ''' Loads the first selected row back into the entry controls and reverses the encoding done by
    ''' ItemAdd. Any click with no selected row, including one on an empty list, leaves the controls
    ''' unchanged.
    ''' </summary>
    Private Sub lvBinHeader_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvBinHeader.MouseClick
        Dim NoOfItem As Integer
        Dim itemSelected As Boolean
        Dim itemIndx As Integer
        Dim BinItemName As String
        Dim BinItemLen As String
        Dim BinItemData As String

        ' Number of items
        NoOfItem = lvBinHeader.Items.Count - 1
        ' An empty list exits before any index is used.
        If (NoOfItem < 0) Then Exit Sub

        itemSelected = False
        For itemIndx = 0 To NoOfItem
            If (lvBinHeader.Items.Item(itemIndx).Selected = True) Then
                itemSelected = True
                Exit For
            End If
        Next
        If (itemSelected = False) Then Exit Sub

        ' Retrieve the Item data for displaying
        BinItemName = lvBinHeader.Items.Item(itemIndx).SubItems(0).Text
        BinItemLen = lvBinHeader.Items.Item(itemIndx).SubItems(1).Text
        BinItemData = lvBinHeader.Items.Item(itemIndx).SubItems(2).Text

        txtBINItemName.Text = BinItemName
        txtBINItemByteLen.Text = BinItemLen
        ' Mid drops only the two braces and keeps the padding, so "{AB  }" shows as "AB  ".
        If (Mid(BinItemData, 1, 1) = "{") Then : BinItemData = Mid(BinItemData, 2, Len(BinItemData) - 2)
            optBinAscii.Checked = True
            txtBINItemData.Enabled = True
        ElseIf (Mid(BinItemData, 1, 1) = "@") Then
            ' The segment option is chosen by exact text: only these two strings select count or
            ' address, and any other @ entry is treated as segment size.
            If (BinItemData = "@No. Of Segment") Then
                optBinSegCount.Checked = True
            ElseIf (BinItemData = "@Segment Address") Then
                optBinSegAddress.Checked = True
            Else
                optBinSegSize.Checked = True
            End If
            ' Every @ is removed, not just the leading marker, and the data box is disabled for
            ' segment items.
            BinItemData = BinItemData.Replace("@", "")
            txtBINItemData.Enabled = False
        ElseIf (Mid(BinItemData, 1, 1) = "(") Then : BinItemData = Trim(BinItemData.Replace("(", "")) : BinItemData = Trim(BinItemData.Replace(")", ""))
            optCheckSums.Checked = True
            txtBINItemData.Enabled = True
        Else
            ' Data with none of the markers is treated as Hex-BCD, as ItemAdd stores it without a
            ' prefix.
            optBinHex_BCD.Checked = True
            txtBINItemData.Enabled = True
        End If
        txtBINItemData.Text = BinItemData
    End Sub

#End Region


End Class
