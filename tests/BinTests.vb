Imports System.Windows.Forms
Imports Xunit
Imports HexASCII

Public Class BinTests
    ''' <summary>
    ''' Rows flattens each list view row into its subitem texts joined by "|", so a row named NAME
    ''' with length 4 and data {AB  } compares as "NAME|4|{AB  }", and an empty data column leaves a
    ''' trailing bar, as in "DCID|123|".
    ''' </summary>
    Private Shared Function Rows(f As frmAsciiHex) As String()
        Return f.lvBinHeader.Items.Cast(Of ListViewItem).Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text))).ToArray()
    End Function

    ''' <summary>
    ''' Add checks the kind button and fills in the name and length. It overwrites the data box only
    ''' when data is given, so segment kinds keep whatever data text was already there. The texts
    ''' returned by Click are passed back so that callers can search them for validation messages.
    ''' </summary>
    Private Shared Function Add(f As frmAsciiHex, kind As RadioButton, name As String, len As String, Optional data As String = Nothing) As List(Of String)
        kind.Checked = True
        f.txtBINItemName.Text = name
        f.txtBINItemByteLen.Text = len
        If data IsNot Nothing Then f.txtBINItemData.Text = data
        Return Click(f.btnItemAdd)
    End Function

    Private Shared Function LoadApp(f As frmAsciiHex) As frmAsciiHex
        ' The loaded S19 file supplies the segments that fill chklistboxSegBIN, and TabPage2 holds
        ' the bin header editor; the same form is returned so calls can be chained.
        Load(f, IO.Path.Combine(DataDir, "app.s19"))
        f.TabControl1.SelectedTab = f.TabPage2
        Return f
    End Function

    <Fact>
    Public Sub HeaderEditorAddsUpdatesMovesDeletesAndClearsItems()
        Dim f = StartForm()
        f.TabControl1.SelectedTab = f.TabPage2
        ' A fresh form already holds one header row, and clicking it loads name DCID, length 123
        ' and empty data into the editor.
        f.lvBinHeader.Items(0).Selected = True
        Mouse(f.lvBinHeader, "MouseClick")
        Assert.Equal({"DCID", "123", ""}, {f.txtBINItemName.Text, f.txtBINItemByteLen.Text, f.txtBINItemData.Text})
        Add(f, f.optBinHex_BCD, "ID", "2", "0x12AB")
        Add(f, f.optBinAscii, "NAME", "4", "AB")
        Add(f, f.optCheckSums, "SUM", "1", "5A")
        Add(f, f.optBinSegCount, "COUNT", "1")
        Add(f, f.optBinSegAddress, "ADDR", "4")
        Add(f, f.optBinSegSize, "SIZE", "2")
        ' Each kind has its own display: hex-BCD drops the 0x prefix, ASCII is padded with spaces
        ' to the byte length inside braces (AB becomes {AB  } for 4 bytes), checksums sit in
        ' parentheses, and segment kinds show a fixed @ label instead of data.
        Assert.Equal({"DCID|123|", "ID|2|12AB", "NAME|4|{AB  }", "SUM|1|(5A)", "COUNT|1|@No. Of Segment", "ADDR|4|@Segment Address", "SIZE|2|@Segment Size"}, Rows(f))

        ' A click on a row puts it into the editor, with its kind.
        f.lvBinHeader.Items(2).Selected = True
        Mouse(f.lvBinHeader, "MouseClick")
        ' The editor gets the padded ASCII text without its braces.
        Assert.Equal({"NAME", "4", "AB  "}, {f.txtBINItemName.Text, f.txtBINItemByteLen.Text, f.txtBINItemData.Text})
        Assert.True(f.optBinAscii.Checked)
        f.txtBINItemData.Text = "XYZ"
        Click(f.btnBINItemUpdate)
        ' Update rewrites the selected row in place, and XYZ padded to 4 bytes shows as {XYZ }.
        Assert.Equal("NAME|4|{XYZ }", Rows(f)(2))

        ' Row 2 stays selected, so moving it up to index 1 and then down twice leaves NAME at
        ' index 3, after SUM.
        Click(f.btnBinHeaderMoveUp)
        Click(f.btnBinHeaderMoveDown)
        Click(f.btnBinHeaderMoveDown)
        Assert.Equal({"DCID|123|", "ID|2|12AB", "SUM|1|(5A)", "NAME|4|{XYZ }"}, Rows(f).Take(4))
        f.lvBinHeader.Items(0).Selected = True
        ' Deleting row 0 shifts ID up to index 0, and the selection is expected to land on that
        ' new first row.
        Click(f.btnBinHeaderDeleteItem)
        Assert.Equal("ID|2|12AB", Rows(f)(0))
        Assert.True(f.lvBinHeader.Items(0).Selected)

        ' A double-click gives every row the checked state of row 0, so unchecking it unchecks all
        ' rows and checking it checks all rows.
        f.lvBinHeader.Items(0).Checked = False
        Mouse(f.lvBinHeader, "MouseDoubleClick")
        Assert.All(f.lvBinHeader.Items.Cast(Of ListViewItem), Sub(r) Assert.False(r.Checked))
        f.lvBinHeader.Items(0).Checked = True
        Mouse(f.lvBinHeader, "MouseDoubleClick")
        Assert.All(f.lvBinHeader.Items.Cast(Of ListViewItem), Sub(r) Assert.True(r.Checked))

        Click(f.btnBinHeaderClear)
        Assert.Empty(f.lvBinHeader.Items)
    End Sub

    <Fact>
    Public Sub EachCheckShowsItsOwnMessage()
        Dim f = StartForm()
        f.TabControl1.SelectedTab = f.TabPage2
        ' Each Add breaks one rule. "123" needs 2 BCD bytes, so length 1 is too short; "12" fits
        ' in 1 byte, so length 2 is too long; "ABC" is 3 characters against 2 bytes; checksum "12"
        ' is 1 byte against 2.
        Assert.Contains("Please enter the Item name!", Add(f, f.optBinHex_BCD, "", "1", "12"))
        Assert.Contains("Hex-BCD bytes is more than 1 bytes!", Add(f, f.optBinHex_BCD, "ID", "1", "123"))
        Assert.Contains("Hex-BCD bytes is less than 2 bytes!", Add(f, f.optBinHex_BCD, "ID", "2", "12"))
        Assert.Contains("Ascii bytes is more than 2 bytes!", Add(f, f.optBinAscii, "NAME", "2", "ABC"))
        Assert.Contains("Checksums bytes is less than 2 bytes!", Add(f, f.optCheckSums, "SUM", "2", "12"))
        Assert.Contains("Please enter the Byte length as a number!", Add(f, f.optBinHex_BCD, "ID", "x", "12"))
        f.lvBinHeader.Items(0).Selected = True
        ' Minus one is rejected like a non-number.
        f.txtBINItemByteLen.Text = "-1"
        Assert.Contains("Please enter the Byte length as a number!", Click(f.btnBINItemUpdate))
        ' After the failed update and every failed Add, the one original row is unchanged.
        Assert.Equal("DCID|123|", Rows(f)(0))
        Assert.Equal(1, f.lvBinHeader.Items.Count)
        Add(f, f.optBinHex_BCD, "ID", "1", "12")
        ' With no file loaded, Gen BIN stops at the file check before it looks at segments.
        Assert.Contains(Click(f.btnGenBIN), Function(t) t IsNot Nothing AndAlso t.Contains("Please Load the S19/Hex data file !"))

        LoadApp(f)
        ' Once a file is loaded, the segment check comes next, and the checksum calculation
        ' applies the same check.
        Assert.Contains(Click(f.btnGenBIN), Function(t) t IsNot Nothing AndAlso t.Contains("Please select segment(s) !"))
        f.optCheckSums.Checked = True
        Assert.Contains(Click(f.btnCalcChksums), Function(t) t IsNot Nothing AndAlso t.Contains("Please select segment(s) !"))
        f.chklistboxSegBIN.SetItemChecked(0, True)
        f.lvBinHeader.SelectedItems.Clear()
        ' With a segment checked but no header row selected, the configuration check is the one
        ' that fails.
        Assert.Contains(Click(f.btnGenBIN), Function(t) t IsNot Nothing AndAlso t.Contains("Please select Bin configuration !"))
    End Sub

    <Fact>
    Public Sub HeaderTypedInAFreshProgramIsSavedAndLoadsBack()
        Dim f = StartForm()
        f.TabControl1.SelectedTab = f.TabPage2
        Add(f, f.optCheckSums, "SUM", "2", "1A2B")
        ' Add leaves the new row selected, so moving it up puts the checksum ahead of DCID as the
        ' first row.
        Click(f.btnBinHeaderMoveUp)
        Add(f, f.optBinHex_BCD, "ID", "2", "12AB")
        Add(f, f.optBinSegCount, "COUNT", "1")
        Dim saved = Rows(f)
        Dim file = IO.Path.Combine(NewFolder(), "hdr.BFmt")
        Click(f.btnSaveBinHeaderFile, file)
        Assert.True(IO.File.Exists(file))

        Click(f.btnBinHeaderClear)
        ' The load must turn count-from-1 back on, so it is switched off here first.
        f.chkboxBINSizeCountFrom1.Checked = False
        Click(f.btnLoadBinHeaderFile, file)
        Assert.Equal(saved, Rows(f))
        Assert.All(f.lvBinHeader.Items.Cast(Of ListViewItem), Sub(r) Assert.True(r.Checked))
        Assert.True(f.chkboxBINSizeCountFrom1.Checked)
        ' The first item, a checksum, goes into the editor with its kind and updates unchanged.
        Assert.True(f.optCheckSums.Checked)
        Assert.Equal("1A2B", f.txtBINItemData.Text)
        ' Updating with the editor unchanged gives no messages and leaves the rows exactly as
        ' saved.
        Assert.Empty(Click(f.btnBINItemUpdate))
        Assert.Equal(saved, Rows(f))
    End Sub

    <Fact>
    Public Sub MakeBinWithASegmentFileGoneStopsAndLeavesNoFileOpen()
        Dim f = LoadApp(StartForm())
        f.chklistboxSegBIN.SetItemChecked(0, True)
        Add(f, f.optBinHex_BCD, "ID", "1", "12")
        ' Removing the first temp file whose name starts with "S0 " leaves Gen BIN without a
        ' segment file to read.
        IO.File.Delete(IO.Directory.GetFiles(f.TempFolder, "S0 *")(0))
        Dim dir = NewFolder()
        Dim outFile = IO.Path.Combine(dir, "out.bin")
        Assert.Contains(Click(f.btnGenBIN, outFile), Function(t) t IsNot Nothing AndAlso t.Contains("找不到细分文件"))
        Assert.False(IO.File.Exists(IO.Path.Combine(dir, "NoHeader.tmp")))
        ' Opening out.bin with FileShare.None succeeds only if no handle to it is still open.
        IO.File.Open(outFile, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Dispose()
    End Sub

    <Fact>
    Public Sub MakeBinWritesHeaderSegmentTableAndDataAndTheNoHeaderFile()
        Dim f = LoadApp(StartForm())
        f.chklistboxSegBIN.SetItemChecked(0, True)
        f.chklistboxSegBIN.SetItemChecked(2, True)
        f.lvBinHeader.Items.Clear()
        Add(f, f.optBinHex_BCD, "ID", "2", "12AB")
        Add(f, f.optBinSegCount, "COUNT", "1")
        Add(f, f.optBinAscii, "NAME", "3", "AB")
        Add(f, f.optBinSegAddress, "ADDR", "4")
        Add(f, f.optBinSegSize, "SIZE", "2")
        f.optCRC16.Checked = True
        f.optCheckSums.Checked = True
        Click(f.btnCalcChksums)
        ' The CRC16 result that Calc left in the editor is added as row 5, after the five items
        ' above.
        Click(f.btnItemAdd)
        f.lvBinHeader.Items(5).Checked = True
        ' Checking row 5 and double-clicking checks every row.
        Mouse(f.lvBinHeader, "MouseDoubleClick")
        f.chkboxGenNoHeaderBinFile.Checked = True
        Dim dir = NewFolder()
        Dim texts = Click(f.btnGenBIN, IO.Path.Combine(dir, "out.bin"))
        Assert.Contains(texts, Function(t) t IsNot Nothing AndAlso t.Contains("Has the Checksums sum been updated ?"))

        ' The expected data is 32 bytes of 0 to 31 from segment 0, then the ASCII "123456789" from
        ' segment 2.
        Dim data = Enumerable.Range(0, 32).Select(Function(b) CByte(b)).Concat(Text.Encoding.ASCII.GetBytes("123456789")).ToArray()
        ' The expected header is ID 12 AB, then NAME "AB " padded to 3 bytes, two CRC placeholder
        ' bytes at offsets 5 and 6, a count of 2, then an address and size for each segment, high
        ' byte first: 00001000/0020 (32 bytes) and 00003000/0009.
        Dim header As Byte() = {&H12, &HAB, Asc("A"), Asc("B"), Asc(" "), &H0, &H0,
                                &H2, &H0, &H0, &H10, &H0, &H0, &H20, &H0, &H0, &H30, &H0, &H0, &H9}
        Assert.Equal("CRC16|2|(" & f.txtBINItemData.Text & ")", Rows(f)(5))
        ' The CRC text fills the placeholders high byte first; for example, "29B1" would give 29
        ' then B1.
        header(5) = Convert.ToByte(f.txtBINItemData.Text.Substring(0, 2), 16)
        header(6) = Convert.ToByte(f.txtBINItemData.Text.Substring(2), 16)
        Assert.Equal(header.Concat(data), IO.File.ReadAllBytes(IO.Path.Combine(dir, "out.bin")))
        ' The no-header file is named after out.bin with " (No Header)" added, and it holds only
        ' the segment data.
        Assert.Equal(data, IO.File.ReadAllBytes(IO.Path.Combine(dir, "out (No Header).bin")))
        Assert.False(IO.File.Exists(IO.Path.Combine(dir, "NoHeader.tmp")))
    End Sub
End Class
