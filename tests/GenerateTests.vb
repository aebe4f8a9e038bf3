Imports Xunit

Public Class GenerateTests
    ''' <summary>Loads a copy of a data file from a new folder, with a .crl file beside it.</summary>
    Private Shared Function LoadCopy(f As Global.HexASCII.frmAsciiHex, name As String) As String
        Dim dir = NewFolder()
        IO.File.Copy(IO.Path.Combine(DataDir, name), IO.Path.Combine(dir, name))
        IO.File.WriteAllText(IO.Path.Combine(dir, name & ".crl"), "crl of " & name)
        Load(f, IO.Path.Combine(dir, name))
        Return dir
    End Function

    Private Shared Function SegmentBytes(f As Global.HexASCII.frmAsciiHex) As String()
        ' Lists each temp segment file whose name starts with S, sorted by path, as its file name,
        ' "=", then its bytes as dash-separated hex, so that two loads can be compared byte for
        ' byte.
        Return IO.Directory.GetFiles(f.TempFolder, "S*").OrderBy(Function(p) p).Select(Function(p) IO.Path.GetFileName(p) & "=" & BitConverter.ToString(IO.File.ReadAllBytes(p))).ToArray()
    End Function

    <Fact>
    Public Sub S19HoldsHeaderCheckedSegmentsCountAndStartAddress()
        Dim f = StartForm()
        Dim dir = LoadCopy(f, "app.s19")
        f.chklistboxSegS19.SetItemChecked(0, True)
        f.chklistboxSegS19.SetItemChecked(2, True)
        f.txtBoxS19Header.Text = "项目 Proj"
        f.opt24Byte.Checked = True
        Dim outFile = IO.Path.Combine(dir, "out.s19")
        Click(f.cmdGenS19HexFile, outFile)

        ' With 24 bytes per record, the 20h-byte segment at 1000 splits into 24 bytes (count 1B =
        ' 2 address + 24 data + 1 checksum) and 8 bytes at 1018. The S5 counts the three data
        ' records, and the S9 checksum is the ones' complement of 03+10+00=13, giving EC.
        Assert.Equal({"S00C0000CFEEC4BF2050726F6AF8",
                      "S11B1000000102030405060708090A0B0C0D0E0F1011121314151617C0",
                      "S10B101818191A1B1C1D1E1FF0",
                      "S10C3000313233343536373839E6",
                      "S5030003F9",
                      "S9031000EC"}, IO.File.ReadAllLines(outFile))
        ' The .crl text written by LoadCopy is carried to the output path with .crl appended.
        Assert.Equal("crl of app.s19", IO.File.ReadAllText(outFile & ".crl"))

        ' Loaded back, the two segments come out with the same bytes.
        Dim kept = SegmentBytes(f).Where(Function(s) Not s.Contains("00002000")).ToArray()
        Click(f.cmdLoadAppHexCode, outFile)
        Assert.Equal({"Seg  0: 00001000h - 0000101Fh; Size:0020h", "Seg  1: 00003000h - 00003008h; Size:0009h"}, Items(f.chklistboxSegS19))
        Assert.Equal("项目 Proj", f.txtBoxS19Header.Text)
        ' Only the part from the first space on is compared, because the S-number prefix of each
        ' name follows the new segment order after the reload.
        Assert.Equal(kept.Select(Function(s) s.Substring(s.IndexOf(" "c))), SegmentBytes(f).Select(Function(s) s.Substring(s.IndexOf(" "c))))
    End Sub

    <Fact>
    Public Sub IntelHexHas04And05RecordsAnd32BytesPerRecord()
        Dim f = StartForm()
        Dim dir = LoadCopy(f, "app.hex")
        Dim before = SegmentBytes(f)
        f.chklistboxSegS19.SetItemChecked(0, True)
        f.chklistboxSegS19.SetItemChecked(1, True)
        f.opt32Byte.Checked = True
        Dim outFile = IO.Path.Combine(dir, "out.hex")
        Click(f.cmdGenIntelHexFile, outFile)

        ' The 05 record gives start address 00010000, with checksum 100h minus (04+05+01) = F6.
        ' The two 04 records set upper address 0000 and then 0001, so the 20h-byte record at
        ' offset 0000 sits at 10000 and the 4-byte one at 0100 sits at 10100. The last line read
        ' is empty, after the 01 end record.
        Assert.Equal({":0400000500010000F6",
                      ":020000040000FA",
                      ":020000040001F9",
                      ":20000000000102030405060708090A0B0C0D0E0F101112131415161718191A1B1C1D1E1FF0",
                      ":0401000040414243F5",
                      ":00000001FF",
                      ""}, IO.File.ReadAllLines(outFile))
        Assert.Equal("crl of app.hex", IO.File.ReadAllText(outFile & ".crl"))

        Click(f.cmdLoadAppHexCode, outFile)
        Assert.Equal({"Seg  0: 00010000h - 0001001Fh; Size:0020h", "Seg  1: 00010100h - 00010103h; Size:0004h"}, Items(f.chklistboxSegS19))
        ' The reloaded segment files match those of the first load exactly, names included.
        Assert.Equal(before, SegmentBytes(f))
    End Sub

    <Fact>
    Public Sub GeneratingWithNoFileLoadedOrNoSegmentCheckedShowsTheProgramsMessage()
        Dim f = StartForm()
        ' With nothing loaded, S19 output asks for a file, while Intel Hex output asks for
        ' segments.
        Assert.Contains(Click(f.cmdGenS19HexFile), Function(t) t IsNot Nothing AndAlso t.Contains("Please Load the S19/Hex data file !"))
        Assert.Contains(Click(f.cmdGenIntelHexFile), Function(t) t IsNot Nothing AndAlso t.Contains("Please select segment(s) !"))

        Dim dir = LoadCopy(f, "app.s19")
        For Each b In {f.cmdGenS19HexFile, f.cmdGenIntelHexFile}
            Dim outFile = IO.Path.Combine(dir, b.Name & If(b Is f.cmdGenS19HexFile, ".S19", ".Hex"))
            Assert.Contains(Click(b, outFile), Function(t) t IsNot Nothing AndAlso t.Contains("Please select segment(s) !"))
            ' A refused export writes no file.
            Assert.False(IO.File.Exists(outFile))
        Next
    End Sub

    <Fact>
    Public Sub StartAddressThatIsNotHexIsRefusedAndTheNextExportWorks()
        Dim f = StartForm()
        Dim dir = LoadCopy(f, "app.s19")
        f.chklistboxSegS19.SetItemChecked(0, True)
        ' Each tuple holds the export button, the output name, and the line that carries start
        ' address 1000 in that format.
        For Each output In {(f.cmdGenIntelHexFile, "out.hex", ":0400000500001000E7"), (f.cmdGenS19HexFile, "out.s19", "S9031000EC")}
            Dim outFile = IO.Path.Combine(dir, output.Item2)
            f.txtBoxS19StartAddress.Text = "10G0"
            ' The refusal message quotes the rejected text.
            Assert.Contains(Click(output.Item1, outFile), Function(t) t IsNot Nothing AndAlso t.Contains("10G0"))
            f.txtBoxS19StartAddress.Text = "1000"
            ' After the refusal, a valid address exports to the same path with no further setup.
            Click(output.Item1, outFile)
            Assert.Contains(output.Item3, IO.File.ReadAllLines(outFile))
        Next
    End Sub

    <Fact>
    Public Sub SplitS19OutputGivesEachPartFileItsOwnRange()
        Dim f = StartForm()
        ' Back fill with 5A joins the three runs into one segment 1000–3008 of 2009h bytes, which
        ' the split then cuts.
        f.optBkFillInc.Checked = True
        f.txtBackFill.Text = "5A"
        Dim dir = LoadCopy(f, "app.s19")
        f.chklistboxSegS19.SetItemChecked(0, True)
        ' A size of its own that is not a number is refused, and the block size stays as it was.
        f.optBlk4K.Checked = True
        f.txtboxOptBlkSizeUserDefine.Text = ""
        Assert.Contains("The Split segment file size is not a number!", Answering(Sub() f.optBlkUserDefine.Checked = True))
        ' 4096 is the 4K block size, still in force after the refusal.
        Assert.Equal(4096, f.optBlkSplitSize)
        f.chkboxSplitFileOut.Checked = True
        Click(f.cmdGenS19HexFile, IO.Path.Combine(dir, "OUT.S19"))

        ' 2009h bytes in 4096-byte parts give three files, named with the part number and the part
        ' count: 1000–1FFF, 2000–2FFF, and a last part of 9 bytes at 3000.
        Dim parts = {1, 2, 3}.Select(Function(n) IO.File.ReadAllLines(IO.Path.Combine(dir, $"OUT {n}-3.s19"))).ToArray()
        Assert.Equal({"S1131000", "S1131FF0", "S5030100FB"}, {parts(0)(1).Substring(0, 8), parts(0)(256).Substring(0, 8), parts(0)(257)})
        Assert.Equal({"S1132000", "S1132FF0", "S5030100FB"}, {parts(1)(1).Substring(0, 8), parts(1)(256).Substring(0, 8), parts(1)(257)})
        ' The last part holds one 9-byte record, an S5 count of 1, and an S9 with start address
        ' 1000.
        Assert.Equal({"S10C3000313233343536373839E6", "S5030001FB", "S9031000EC"}, parts(2).Skip(1))
    End Sub

    <Fact>
    Public Sub MemoryStartAddressTakesTheHexPrefixBeforeOneDigit()
        Dim f = StartForm()
        f.txtBoxMemoryStartAddress.Text = "0x5"
        ' Character 13 is Enter, which applies the address. "0x5" loses its prefix and is padded
        ' to four digits.
        Key(f.txtBoxMemoryStartAddress, ChrW(13))
        Assert.Equal("0005", f.txtStartAddr.Text)
    End Sub
End Class
