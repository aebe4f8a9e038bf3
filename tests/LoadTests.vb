Imports Xunit

Public Class LoadTests
    ''' <summary>
    ''' Loads straight from the shared data folder without copying, returning the message texts
    ''' shown.
    ''' </summary>
    Private Shared Function Load(f As Global.HexASCII.frmAsciiHex, name As String) As Collections.Generic.List(Of String)
        Return Ui.Load(f, IO.Path.Combine(DataDir, name))
    End Function

    <Fact>
    Public Sub S19InLinearOrderListsEachRunInBothLists()
        Dim f = StartForm()
        Load(f, "app.s19")
        ' In the default address order the runs are listed ascending. Size is end minus start plus
        ' one: 101F-1000+1 = 20h.
        Dim expected = {"Seg  0: 00001000h - 0000101Fh; Size:0020h", "Seg  1: 00002000h - 00002007h; Size:0008h", "Seg  2: 00003000h - 00003008h; Size:0009h"}
        Assert.Equal(expected, Items(f.chklistboxSegS19))
        Assert.Equal(expected, Items(f.chklistboxSegBIN))
        Assert.Equal("HexTest", f.txtBoxS19Header.Text)
        Assert.Equal("1000", f.txtBoxS19StartAddress.Text)
        Assert.True(f.chkboxInclPCAddr.Checked)
        ' The range boxes take the lowest start and the highest end, without leading zeros.
        Assert.Equal("1000", f.txtStartAddr.Text)
        Assert.Equal("3008", f.txtEndAddr.Text)
        ' The log line for a segment also gives its size in decimal.
        Assert.Contains("Seg  2: 00003000h - 00003008h; Size:0009h (9)", Screen().Text)
    End Sub

    <Theory>
    <InlineData("en-US")>
    <InlineData("zh-CN")>
    Public Sub GB2312HeaderLoadsAsItsCharactersWhateverTheCulture(culture As String)
        Dim before = Threading.Thread.CurrentThread.CurrentCulture
        ' The header must decode to the same characters under either culture. The old culture is
        ' restored in Finally so that later tests on this thread are not affected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        Try
            Dim f = StartForm()
            Load(f, "gb.s19")
            Assert.Equal("中文ABC", f.txtBoxS19Header.Text)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = before
        End Try
    End Sub

    <Fact>
    Public Sub S19PerFileSequenceKeepsTheRecordsOrderAndSizeCountFromZero()
        Dim f = StartForm()
        ' Per-file order keeps the runs in the order the records give them, 2000 first. Counting
        ' size from zero gives end minus start: 2007-2000 = 7.
        f.optPerHexFileOrder.Checked = True
        f.chkboxBINSizeCountFrom1.Checked = False
        Load(f, "app.s19")
        Assert.Equal({"Seg  0: 00002000h - 00002007h; Size:0007h", "Seg  1: 00001000h - 0000101Fh; Size:001Fh", "Seg  2: 00003000h - 00003008h; Size:0008h"}, Items(f.chklistboxSegBIN))
    End Sub

    <Fact>
    Public Sub BackFillJoinsTheRunsAndFillsTheGaps()
        Dim f = StartForm()
        f.optBkFillInc.Checked = True
        f.txtBackFill.Text = "5A"
        Load(f, "app.s19")
        ' The three runs merge into one segment 1000–3008, of size 3008-1000+1 = 2009h.
        Assert.Equal({"Seg  0: 00001000h - 00003008h; Size:2009h"}, Items(f.chklistboxSegS19))
        Dim data = IO.File.ReadAllBytes(IO.Path.Combine(f.TempFolder, "S0 00001000-00003008"))
        Assert.Equal(&H2009, data.Length)
        ' Offset 1Fh is the last data byte of the 1000 run, 20h is the first gap byte filled with
        ' 5A, and 1000h is the first byte of the run at 2000.
        Assert.Equal(&H1FUS, CUShort(data(&H1F)))
        Assert.Equal(&H5AUS, CUShort(data(&H20)))
        Assert.Equal(&H40US, CUShort(data(&H1000)))
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub IntelHexAbove64KListsItsSegments(perFileOrder As Boolean)
        Dim f = StartForm()
        f.optPerHexFileOrder.Checked = perFileOrder
        Load(f, "app.hex")
        Dim segs = {"00010000h - 0001001Fh; Size:0020h", "00010100h - 00010103h; Size:0004h"}
        ' Per-file order reverses the BIN list, so in the file the 10100 run comes before the
        ' 10000 run.
        If perFileOrder Then Array.Reverse(segs)
        Assert.Equal({"Seg  0: " & segs(0), "Seg  1: " & segs(1)}, Items(f.chklistboxSegBIN))
        ' The start address box gets eight digits here, while the range boxes drop leading zeros.
        Assert.Equal("00010000", f.txtBoxS19StartAddress.Text)
        Assert.Equal("10000", f.txtStartAddr.Text)
        Assert.Equal("10103", f.txtEndAddr.Text)
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub S3DataInTwoPagesListsTheSegmentsOfBoth(perFileOrder As Boolean)
        Dim f = StartForm()
        f.optPerHexFileOrder.Checked = perFileOrder
        Load(f, "pages.s19")
        ' The S19 list is in address order under both settings, and each temp segment file holds
        ' just its 4 data bytes.
        Assert.Equal({"Seg  0: 00001000h - 00001003h; Size:0004h", "Seg  1: 01000000h - 01000003h; Size:0004h"}, Items(f.chklistboxSegS19))
        Assert.Equal({4, 4}, IO.Directory.GetFiles(f.TempFolder, "S*").Select(Function(p) New IO.FileInfo(p).Length).ToArray())
        Assert.Equal("1000", f.txtStartAddr.Text)
        ' The range spans both pages, up to 1000003.
        Assert.Equal("1000003", f.txtEndAddr.Text)
    End Sub

    <Fact>
    Public Sub IntelHexPageWithNoDataListsNoSegment()
        Dim f = StartForm()
        Load(f, "high.hex")
        ' A page whose records carry no data adds no segment, so both lists hold only the 01000200
        ' run.
        Assert.Equal({"Seg  0: 01000200h - 01000207h; Size:0008h"}, Items(f.chklistboxSegS19))
        Assert.Equal(Items(f.chklistboxSegS19), Items(f.chklistboxSegBIN))
        Assert.Equal("1000200", f.txtStartAddr.Text)
    End Sub

    <Theory>
    <InlineData("bad.s19", "Inorrect Checksums")>
    <InlineData("badhex.s19", "Error on S19 string length")>
    Public Sub BadRecordStopsWithTheProgramsMessageAndLeavesTheFileFree(name As String, message As String)
        Dim f = StartForm()
        Dim texts = Load(f, name)
        Assert.Contains(texts, Function(t) t IsNot Nothing AndAlso t.Contains(message))
        Assert.Empty(f.chklistboxSegS19.Items)
        ' Opening with no sharing throws if the program still holds the data file open after the
        ' error.
        IO.File.Open(IO.Path.Combine(DataDir, name), IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None).Dispose()
    End Sub

    <Fact>
    Public Sub SecondLoadReplacesTheFirstAndCancelLoadsNothing()
        Dim f = StartForm()
        Load(f, "app.s19")
        Load(f, "pages.s19")
        ' The second load replaces the segments and temp files rather than adding to them.
        Assert.Equal(2, f.chklistboxSegBIN.Items.Count)
        Assert.Equal(2, IO.Directory.GetFiles(f.TempFolder, "S*").Length)
        ' Cancelling the open dialog keeps the previous load.
        Click(f.cmdLoadAppHexCode, accept:=False)
        Assert.Equal(2, f.chklistboxSegBIN.Items.Count)
    End Sub

    <Fact>
    Public Sub DoubleClickChecksThenUnchecksAllItemsOfEitherList()
        Dim f = StartForm()
        Load(f, "app.s19")
        For Each list In {f.chklistboxSegS19, f.chklistboxSegBIN}
            ' Double-click acts on the whole list whichever item is selected. The first checks all
            ' three items, and the second clears them.
            list.SetSelected(1, True)
            Mouse(list, "MouseDoubleClick")
            Assert.Equal(3, list.CheckedItems.Count)
            Mouse(list, "MouseDoubleClick")
            Assert.Equal(0, list.CheckedItems.Count)
        Next
    End Sub
End Class
