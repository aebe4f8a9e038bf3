Partial Public Class frmAsciiHex
	Inherits System.Windows.Forms.Form

#Region "Shared Constants and Variables"
	''' <summary>
	''' 16777215 is &amp;HFFFFFF, the same value as IHC_nPageRangeMasked: the largest offset that
	''' fits in 24 bits.
	''' </summary>
	Private Const IHC_nBufferSize As Integer = 16777215
	Private Const IHC_nSWBreakCode As Integer = &HE8 '%11101000
	'////////////////////////////////////////////////////////////////////////////////////////////
	'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX Start Of 68HC11 CPU Bounday XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
	'////////////////////////////////////////////////////////////////////////////////////////////

	''' <summary>
	''' Marks a BufferApp entry that nothing has filled. Stored bytes are 0 to 255, so FFFFh never
	''' collides with real data.
	''' </summary>
	Private Const IHC_n64K As Integer = 65535 '0000FFFFH
	''' <summary>
	''' Each limit is the last address of its size, so it equals the size minus one. 96K is 98304
	''' bytes, so its last address is 98303, or &amp;H17FFF. The loops that use these limits must
	''' compare with &lt;=, not &lt;, or the last byte is skipped.
	''' </summary>
	Private Const IHC_n96K As Integer = 98303 '0001 7FFFH
	Private Const IHC_n128K As Integer = 131071 '0001 FFFFH
	Private Const IHC_n256K As Integer = 262143 '0003 FFFFH
	Private Const IHC_n512K As Integer = 524287 '0007 FFFFH
	''' <summary>
	''' Sizes above this value, that is from 100000h (1M bytes), are shown in M rather than K by
	''' ICH_sByteSizeInDec.
	''' </summary>
	Private Const IHC_n1KK As Integer = 1048575 '000F FFFFH
	Private Const IHC_nE1Offset As Integer = &H200 '512  0000 0200H,  E1 Registers offset

	''' <summary>
	''' Each of these sits exactly 513 below the matching limit above. For example, 65535 - 513 =
	''' 65022, and 98303 - 513 = 97790. 513 is IHC_nE1Offset + 1, so changing that offset or a limit
	''' means working these out again. The 512K and 1M limits have no matching value here.
	''' </summary>
	Private Const IHC_n64KChksum As Integer = 65022
	Private Const IHC_n96KChkSum As Integer = 97790
	Private Const IHC_n128KChkSum As Integer = 130558
	Private Const IHC_n256KChkSum As Integer = 261630

	''' <summary>
	''' Written this way the literal is an Integer with its sign bit set, so its value is -16777216.
	''' Shifting a masked address right by 24 carries that sign, so page indexes of &amp;H80 and
	''' above come out negative unless the result is masked with &amp;HFF again. Example:
	''' &amp;H01234567 And this mask, shifted right by 24, gives page 1.
	''' </summary>
	Private Const IHC_nPageIdxMasked As Integer = &HFF000000 ' the upper 8 bits are  page index
	''' <summary>
	''' This keeps the offset within a page, 0 to 16777215. Example: &amp;H01234567 And &amp;HFFFFFF
	''' gives &amp;H234567. Adding the page shifted left by 24 puts the full address back together.
	''' </summary>
	Private Const IHC_nPageRangeMasked As Integer = &HFFFFFF ' the lower 24 bits for  offset

	Private Const UnicodeCodePageGB2312 As Integer = 936  '  Chinese Simplified (PRC, Singapore)
	Private DefaultDir As String
	Private WorkAppDir As String '   Working Directory

	' input files files
	Private FN_Load As String '   Hex file name, program will prompt if user does not pick one
	Private FN_Read As String '   Read file name,

	Private FN_CrlRead As String '   Read file name,
	Private FN_CrlWrite As String

	' output Format file
	Private BINFmtDir As String
	Private FN_BINFmt As String = ""
	' output hex file
	Private BINDir As String '      working directory
	Private FN_BIN As String ' BIN file name

	'  Application Buffer
	Private IHC_iBufferAppPageIdx As Integer
	Private IHC_iHexStrAddr As Integer
	Private IHC_iHexStrBaseAddr As Integer
	Private IHC_iHexStrChksum As Integer

	Private IHC_iS19StrAddr As Integer
	Private IHC_iS19StrChksum As Integer
	Private IHC_iROMSize As Integer
	Private IHC_iROMSizeScan As Integer

	Private IHC_iProgramAddrLo As Integer
	Private IHC_iProgramAddrHi As Integer

	' If the debug flag is set, a lot of additional program information is displayed
	' If debug is not set, it runs faster (by 18 minutes!?!).  Many user messages and
	' progess indications will still be dislayed.
	Private Debug As Boolean

	Private sFNExt As String ' used for string editing the, assign in cmdLoad_Click event
	''' <summary>
	''' These are Long for the same reason. Addresses of &amp;H80000000 and above stay positive, so
	''' start and end compare in the expected order.
	''' </summary>
	Private SegmentationCurrentAddrStart As Long,
			SegmentationCurrentAddrEnd As Long
	'
	' When a hex file is loaded by the FromHexFile or IntelHexfile function, we use these two variables
	' to keep track of where the data for each hexfile goes.
	Private SegmentationByHexFileIdx As Integer 'which hexfile index loaded as part of BIN

	'
	' validPageIdx is used to reduce the chunk of HexASCIIbuf that we preform check sum / CRC calculation
	Private SegNo As Integer

#End Region

#Region " Windows Form Designer generated code "

	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents txtStartAddr As System.Windows.Forms.TextBox
	Private sFNOnly As String
	Friend WithEvents txtBoxMemorySize As System.Windows.Forms.TextBox
	Friend WithEvents lblMemorySize As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtBoxMemoryStartAddress As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents lblLoadAddrHi As System.Windows.Forms.Label
	Friend WithEvents lblLoadAddrLo As System.Windows.Forms.Label
	Friend WithEvents cmdGenS19HexFile As System.Windows.Forms.Button
	Friend WithEvents optChksumsNone As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents txtBoxS19StartAddress As System.Windows.Forms.TextBox
	Friend WithEvents txtBoxS19Header As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents chkboxRndUpTo1KBlock As System.Windows.Forms.CheckBox

	Friend WithEvents optCRC32 As System.Windows.Forms.RadioButton

	Friend WithEvents chkboxInclPCAddr As System.Windows.Forms.CheckBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Private IHC_boLoadHexRangeErr As Boolean
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Public optBlkSplitSize As Integer
	Friend WithEvents optBinSegSize As System.Windows.Forms.RadioButton
	Friend WithEvents optBinSegAddress As System.Windows.Forms.RadioButton
	Friend WithEvents optBinSegCount As System.Windows.Forms.RadioButton
	Friend WithEvents btnGenBIN As System.Windows.Forms.Button
	Friend WithEvents btnBinHeaderMoveDown As System.Windows.Forms.Button
	Friend WithEvents btnBinHeaderMoveUp As System.Windows.Forms.Button
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents btnShowDisplayDialog As System.Windows.Forms.Button
	Friend WithEvents chkboxAddChecksums As System.Windows.Forms.CheckBox
	Friend WithEvents optCheckSums As System.Windows.Forms.RadioButton
	Friend WithEvents btnCalcChksums As System.Windows.Forms.Button
	Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
	Friend WithEvents optBkFillExcl As System.Windows.Forms.RadioButton
	Friend WithEvents txtBackFill As System.Windows.Forms.TextBox
	Friend WithEvents optBkFillInc As System.Windows.Forms.RadioButton
	Friend WithEvents optPerMemoryOrder As System.Windows.Forms.RadioButton
	Friend WithEvents optPerHexFileOrder As System.Windows.Forms.RadioButton
	Friend WithEvents chkboxGenNoHeaderBinFile As System.Windows.Forms.CheckBox
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
	Friend WithEvents opt16Byte As System.Windows.Forms.RadioButton
	Friend WithEvents opt32Byte As System.Windows.Forms.RadioButton
	Friend WithEvents opt24Byte As System.Windows.Forms.RadioButton
	Friend WithEvents rbLoadOptS19 As System.Windows.Forms.RadioButton
	Friend WithEvents rbLoadOptIntelHex As System.Windows.Forms.RadioButton
	Private Form1_iS19AddressingLen As Integer

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents cmdLoadAppHexCode As System.Windows.Forms.Button
	Friend WithEvents groupMemorySize As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents optChksums16BitSum As System.Windows.Forms.RadioButton
	Friend WithEvents optCRC16 As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtEndAddr As System.Windows.Forms.TextBox
	Friend WithEvents txtApplicationChksumsAddr As System.Windows.Forms.TextBox
	Friend WithEvents cmdGenIntelHexFile As System.Windows.Forms.Button
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

#End Region

	''' <summary>
	''' Windows Forms needs a single-threaded apartment. OpenFileDialog, SaveFileDialog and the
	''' clipboard go through COM and fail when the thread is multithreaded.
	''' </summary>
	<STAThread>
	Public Shared Sub Main()
		' My.Forms creates the default instance the first time it is used. Other code that refers
		' to frmAsciiHex by its type name gets this same object. Run returns when this form
		' closes, and the program then ends.
		System.Windows.Forms.Application.Run(My.Forms.frmAsciiHex)
	End Sub

	Private Sub frmAsciiHex_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' The segment files and DataForChksumsCalc.tmp go into a folder of the program's own.
		TempFolder = IO.Path.Combine(IO.Path.GetTempPath(), "HexASCII")
		IO.Directory.CreateDirectory(TempFolder)
		WorkAppDir = CurDir()
	End Sub

	Private Sub BtnQuit_Click(sender As Object, e As EventArgs) Handles BtnQuit.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Loads an S19 or Intel Hex file page by page (16M each) and lists its segments in both lists,
	''' in linear memory order or in the file's own order.
	''' </summary>
	Private Sub cmdLoadAppHexCode_Click(sender As Object, e As EventArgs) Handles cmdLoadAppHexCode.Click
		Dim FnStr As String, RdErr As String = ""
		Dim PageIdx As Integer, LoadAddrLo As Integer = -1
		If rbLoadOptS19.Checked Then
			mFA_sDialogTitle = "Load S19 File"
			mFA_sDialogFilter = "S-Record (*.S19)|*.S19|All Files|*.*"
		Else
			mFA_sDialogTitle = "Load Intel Hex File"
			mFA_sDialogFilter = "Intel Hex (*.Hex)|*.Hex|All Files|*.*"
		End If
		mFA_sDialogInitDirectory = WorkAppDir
		mFA_sDialogDefaultFileName = ""
		FnStr = mFA_sGetFileName(OpenFileDialog1)
		If FnStr = "" Then Exit Sub

		FN_Load = FEM_sExtractFileName(FnStr)
		WorkAppDir = Mid(FnStr, 1, Len(FnStr) - Len(FN_Load) - 1)
		chklistboxSegS19.Items.Clear()
		chklistboxSegBIN.Items.Clear()
		SegNo = 0
		InitSegmentationByFileData()
		' CreateSegmentDataFile opens with CreateNew, so the files of an earlier load go first.
		For Each SegFile As String In IO.Directory.GetFiles(TempFolder, "S*")
			IO.File.Delete(SegFile)
		Next
		IHC_iProgramAddrHi = 0

		If rbLoadOptS19.Checked Then ICH_vCheckValidPageS19(FnStr) Else ICH_vCheckValidPageHex(FnStr)
		For PageIdx = 0 To 255
			If ValidPageIdx(PageIdx) Then
				' Each page is read on its own, so its lowest address starts as not yet set and no
				' segment of the file order stays open from the page before.
				IHC_iProgramAddrLo = -1
				SegmentationCurrentAddrStart = &HFFFFFFFFF
				SegmentationCurrentAddrEnd = &HFFFFFFFFF
				IHC_vInitBuffApp()
				If rbLoadOptS19.Checked Then
					IHC_vReadS19Data(FnStr, RdErr, PageIdx)
				Else
					IHC_vReadHexData(FnStr, RdErr, PageIdx)
				End If
				If RdErr <> "" Then Exit Sub
				If LoadAddrLo = -1 Then LoadAddrLo = IHC_iProgramAddrLo
				If optPerMemoryOrder.Checked AndAlso IHC_iProgramAddrLo <> -1 Then ICH_vCheckSegmentBlocks(IHC_iProgramAddrLo, IHC_iProgramAddrHi)
			End If
		Next
		If optPerHexFileOrder.Checked Then UseSegmentByDataFileOrder()
		IHC_iProgramAddrLo = LoadAddrLo
		txtStartAddr.Text = Hex(IHC_iProgramAddrLo)
		txtEndAddr.Text = Hex(IHC_iProgramAddrHi)
	End Sub
End Class
