Imports System.Windows.Forms
Imports Xunit
Imports HexASCII

''' <summary>Calc over the segment holding the bytes "123456789" (the standard check input).</summary>
Public Class CalcTests
    ''' <summary>
    ''' Segment 2 of app.s19 is the one holding "123456789", and checksum mode is chosen so that
    ''' Calc fills in the editor.
    ''' </summary>
    Private Shared Function LoadCheckInput() As frmAsciiHex
        Dim f = StartForm()
        Load(f, IO.Path.Combine(DataDir, "app.s19"))
        f.chklistboxSegBIN.SetItemChecked(2, True)
        f.TabControl1.SelectedTab = f.TabPage2
        f.optCheckSums.Checked = True
        Return f
    End Function

    ''' <summary>
    ''' Calc reads name, length and data from the editor, giving results such as "CRC32 4 CBF43926".
    ''' </summary>
    Private Shared Function Calc(f As frmAsciiHex) As String
        Click(f.btnCalcChksums)
        Return f.txtBINItemName.Text & " " & f.txtBINItemByteLen.Text & " " & f.txtBINItemData.Text
    End Function

    <Fact>
    Public Sub CrcPresetsGiveTheStandardCheckValues()
        Dim f = LoadCheckInput()
        f.optCRC32.Checked = True
        Assert.True(f.panelCRC.Visible And Not f.panelSumCSum.Visible)
        ' CBF43926 is the standard CRC-32 check value for "123456789"; each preset button then
        ' changes the parameters of the width in use.
        Assert.Equal("CRC32 4 CBF43926", Calc(f))
        Click(f.btnSetCRCType1)
        Assert.Equal("CRC32 4 E3069283", Calc(f))
        f.optCRC16.Checked = True
        Assert.Equal("CRC16 2 29B1", Calc(f))
        Click(f.btnSetCRCType7)
        Assert.Equal("CRC16 2 2189", Calc(f))
        f.optCRC8.Checked = True
        Assert.Equal("CRC8 1 F4", Calc(f))
        Click(f.btnSetCRCType7)
        Assert.Equal("CRC8 1 A1", Calc(f))
    End Sub

    <Fact>
    Public Sub SumsFollowTheFinalValueOptionAndMotorolaNotation()
        Dim f = LoadCheckInput()
        f.optChksums8BitSum.Checked = True
        Assert.True(f.panelSumCSum.Visible And Not f.panelCRC.Visible)
        ' 0x31 through 0x39 add up to 0x1DD, and 23 is 0x100 minus its low byte DD.
        Assert.Equal("SUM8 1 23", Calc(f))
        f.optChksums16BitSum.Checked = True
        f.optSumCSumDirect.Checked = True
        Assert.Equal("SUM16 2 D4D0", Calc(f))
        f.optSumCSum1sCompliment.Checked = True
        ' 2B2F is FFFF minus the direct sum D4D0, and the two's complement adds one to give 2B30.
        Assert.Equal("SUM16 2 2B2F", Calc(f))
        f.optSumCSum2sCompliment.Checked = True
        Assert.Equal("SUM16 2 2B30", Calc(f))
        f.chkboxMotorolaNotation.Checked = True
        ' 2F2C is 10000 minus D0D4, which is D4D0 with its bytes swapped.
        Assert.Equal("SUM16 2 2F2C", Calc(f))
    End Sub

    <Fact>
    Public Sub CrcTableAndComputeBehindThePassword()
        Dim f = LoadCheckInput()
        f.optCRC32.Checked = True
        Calc(f)
        ' Setting Visible directly makes these buttons usable without the password.
        f.btnGenCRC32Table.Visible = True
        f.btnCalc.Visible = True
        Click(f.btnGenCRC32Table)
        Assert.StartsWith(" /* ***** CRC32 table for Polynomial 04C11DB7h  */", Screen().Text)
        ' Entry 0 is zero and entry 1 equals the polynomial 04C11DB7.
        Assert.Contains("/*00h:*/ 0x00000000, 0x04C11DB7, 0x09823B6E,", Screen().Text)
        Click(f.btnCalc)
        ' The compute button reports the same CBF43926 value as the CRC32 calculation.
        Assert.Contains("CRC32 Hash: CBF43926h (", Screen().Text)
    End Sub
End Class
