Partial Class frmAsciiHex
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"DCID", "123", ""}, -1)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAsciiHex))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cmdLoadAppHexCode = New System.Windows.Forms.Button
        Me.groupMemorySize = New System.Windows.Forms.GroupBox
        Me.lblLoadAddrHi = New System.Windows.Forms.Label
        Me.chkboxRndUpTo1KBlock = New System.Windows.Forms.CheckBox
        Me.lblLoadAddrLo = New System.Windows.Forms.Label
        Me.txtBoxMemoryStartAddress = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtBoxMemorySize = New System.Windows.Forms.TextBox
        Me.lblMemorySize = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.panelCRC = New System.Windows.Forms.Panel
        Me.btnCalc = New System.Windows.Forms.Button
        Me.btnGenCRC32Table = New System.Windows.Forms.Button
        Me.btnSetCRCType9 = New System.Windows.Forms.Button
        Me.btnSetCRCType3 = New System.Windows.Forms.Button
        Me.btnSetCRCType2 = New System.Windows.Forms.Button
        Me.btnSetCRCType5 = New System.Windows.Forms.Button
        Me.btnSetCRCType8 = New System.Windows.Forms.Button
        Me.btnSetCRCType1 = New System.Windows.Forms.Button
        Me.btnSetCRCType6 = New System.Windows.Forms.Button
        Me.btnSetCRCType0 = New System.Windows.Forms.Button
        Me.btnSetCRCType4 = New System.Windows.Forms.Button
        Me.btnSetCRCType7 = New System.Windows.Forms.Button
        Me.chkboxRevCRCResultB4Xor = New System.Windows.Forms.CheckBox
        Me.chkboxReverseDataIn = New System.Windows.Forms.CheckBox
        Me.txtboxFinalCRCxxXor = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtboxInitValue = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtboxCRCxxPoly = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.panelSumCSum = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.optSumCSum2sCompliment = New System.Windows.Forms.RadioButton
        Me.optSumCSum1sCompliment = New System.Windows.Forms.RadioButton
        Me.optSumCSumDirect = New System.Windows.Forms.RadioButton
        Me.chkboxMotorolaNotation = New System.Windows.Forms.CheckBox
        Me.optChksums8BitSum = New System.Windows.Forms.RadioButton
        Me.optCRC8 = New System.Windows.Forms.RadioButton
        Me.optCRC32 = New System.Windows.Forms.RadioButton
        Me.optChksumsNone = New System.Windows.Forms.RadioButton
        Me.optCRC16 = New System.Windows.Forms.RadioButton
        Me.optChksums16BitSum = New System.Windows.Forms.RadioButton
        Me.txtApplicationChksumsAddr = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkboxAddChecksums = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtStartAddr = New System.Windows.Forms.TextBox
        Me.txtEndAddr = New System.Windows.Forms.TextBox
        Me.cmdGenIntelHexFile = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.cmdGenS19HexFile = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.chkboxInclPCAddr = New System.Windows.Forms.CheckBox
        Me.txtBoxS19StartAddress = New System.Windows.Forms.TextBox
        Me.txtBoxS19Header = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.optBlk16K = New System.Windows.Forms.RadioButton
        Me.optBlk8K = New System.Windows.Forms.RadioButton
        Me.txtboxOptBlkSizeUserDefine = New System.Windows.Forms.TextBox
        Me.optBlk4K = New System.Windows.Forms.RadioButton
        Me.optBlk2K = New System.Windows.Forms.RadioButton
        Me.optBlkUserDefine = New System.Windows.Forms.RadioButton
        Me.optBlk1K = New System.Windows.Forms.RadioButton
        Me.optBlk32K = New System.Windows.Forms.RadioButton
        Me.optBlk64K = New System.Windows.Forms.RadioButton
        Me.chkboxSplitFileOut = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.optPerMemoryOrder = New System.Windows.Forms.RadioButton
        Me.optPerHexFileOrder = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.optBkFillExcl = New System.Windows.Forms.RadioButton
        Me.txtBackFill = New System.Windows.Forms.TextBox
        Me.optBkFillInc = New System.Windows.Forms.RadioButton
        Me.chkboxBINSizeCountFrom1 = New System.Windows.Forms.CheckBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.BtnQuit = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.chklistboxSegS19 = New System.Windows.Forms.CheckedListBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.opt32Byte = New System.Windows.Forms.RadioButton
        Me.opt24Byte = New System.Windows.Forms.RadioButton
        Me.opt16Byte = New System.Windows.Forms.RadioButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkboxGenNoHeaderBinFile = New System.Windows.Forms.CheckBox
        Me.btnBinHeaderMoveDown = New System.Windows.Forms.Button
        Me.btnBinHeaderMoveUp = New System.Windows.Forms.Button
        Me.btnGenBIN = New System.Windows.Forms.Button
        Me.chklistboxSegBIN = New System.Windows.Forms.CheckedListBox
        Me.btnSaveBinHeaderFile = New System.Windows.Forms.Button
        Me.btnBinHeaderDeleteItem = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnCalcChksums = New System.Windows.Forms.Button
        Me.optCheckSums = New System.Windows.Forms.RadioButton
        Me.optBinSegSize = New System.Windows.Forms.RadioButton
        Me.txtBINItemData = New System.Windows.Forms.TextBox
        Me.btnItemAdd = New System.Windows.Forms.Button
        Me.optBinSegAddress = New System.Windows.Forms.RadioButton
        Me.txtBINItemByteLen = New System.Windows.Forms.TextBox
        Me.optBinSegCount = New System.Windows.Forms.RadioButton
        Me.btnBINItemUpdate = New System.Windows.Forms.Button
        Me.txtBINItemName = New System.Windows.Forms.TextBox
        Me.optBinHex_BCD = New System.Windows.Forms.RadioButton
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.optBinAscii = New System.Windows.Forms.RadioButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.btnBinHeaderClear = New System.Windows.Forms.Button
        Me.btnLoadBinHeaderFile = New System.Windows.Forms.Button
        Me.lvBinHeader = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnShowDisplayDialog = New System.Windows.Forms.Button
        Me.rbLoadOptS19 = New System.Windows.Forms.RadioButton
        Me.rbLoadOptIntelHex = New System.Windows.Forms.RadioButton
        Me.groupMemorySize.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.panelCRC.SuspendLayout()
        Me.panelSumCSum.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdLoadAppHexCode
        '
        Me.cmdLoadAppHexCode.BackColor = System.Drawing.Color.DodgerBlue
        Me.cmdLoadAppHexCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoadAppHexCode.ForeColor = System.Drawing.Color.White
        Me.cmdLoadAppHexCode.Location = New System.Drawing.Point(367, 64)
        Me.cmdLoadAppHexCode.Name = "cmdLoadAppHexCode"
        Me.cmdLoadAppHexCode.Size = New System.Drawing.Size(150, 30)
        Me.cmdLoadAppHexCode.TabIndex = 0
        Me.cmdLoadAppHexCode.Text = "导入数据 Load Data"
        Me.cmdLoadAppHexCode.UseVisualStyleBackColor = False
        '
        'groupMemorySize
        '
        Me.groupMemorySize.BackColor = System.Drawing.Color.LightSteelBlue
        Me.groupMemorySize.Controls.Add(Me.lblLoadAddrHi)
        Me.groupMemorySize.Controls.Add(Me.chkboxRndUpTo1KBlock)
        Me.groupMemorySize.Controls.Add(Me.lblLoadAddrLo)
        Me.groupMemorySize.Controls.Add(Me.txtBoxMemoryStartAddress)
        Me.groupMemorySize.Controls.Add(Me.Label6)
        Me.groupMemorySize.Controls.Add(Me.txtBoxMemorySize)
        Me.groupMemorySize.Controls.Add(Me.lblMemorySize)
        Me.groupMemorySize.Controls.Add(Me.Label5)
        Me.groupMemorySize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupMemorySize.Location = New System.Drawing.Point(8, 110)
        Me.groupMemorySize.Name = "groupMemorySize"
        Me.groupMemorySize.Size = New System.Drawing.Size(520, 98)
        Me.groupMemorySize.TabIndex = 1
        Me.groupMemorySize.TabStop = False
        Me.groupMemorySize.Text = "字节存储 Memory (预留 Reserved)"
        '
        'lblLoadAddrHi
        '
        Me.lblLoadAddrHi.AutoSize = True
        Me.lblLoadAddrHi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadAddrHi.Location = New System.Drawing.Point(302, 25)
        Me.lblLoadAddrHi.Name = "lblLoadAddrHi"
        Me.lblLoadAddrHi.Size = New System.Drawing.Size(84, 13)
        Me.lblLoadAddrHi.TabIndex = 15
        Me.lblLoadAddrHi.Text = "ROM End addr: "
        Me.lblLoadAddrHi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLoadAddrHi.Visible = False
        '
        'chkboxRndUpTo1KBlock
        '
        Me.chkboxRndUpTo1KBlock.AutoSize = True
        Me.chkboxRndUpTo1KBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkboxRndUpTo1KBlock.Location = New System.Drawing.Point(182, 40)
        Me.chkboxRndUpTo1KBlock.Name = "chkboxRndUpTo1KBlock"
        Me.chkboxRndUpTo1KBlock.Size = New System.Drawing.Size(91, 17)
        Me.chkboxRndUpTo1KBlock.TabIndex = 9
        Me.chkboxRndUpTo1KBlock.Text = "1K Round Up"
        Me.chkboxRndUpTo1KBlock.UseVisualStyleBackColor = True
        Me.chkboxRndUpTo1KBlock.Visible = False
        '
        'lblLoadAddrLo
        '
        Me.lblLoadAddrLo.AutoSize = True
        Me.lblLoadAddrLo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoadAddrLo.Location = New System.Drawing.Point(302, 11)
        Me.lblLoadAddrLo.Name = "lblLoadAddrLo"
        Me.lblLoadAddrLo.Size = New System.Drawing.Size(87, 13)
        Me.lblLoadAddrLo.TabIndex = 14
        Me.lblLoadAddrLo.Text = "ROM Start addr: "
        Me.lblLoadAddrLo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLoadAddrLo.Visible = False
        '
        'txtBoxMemoryStartAddress
        '
        Me.txtBoxMemoryStartAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoxMemoryStartAddress.Location = New System.Drawing.Point(111, 14)
        Me.txtBoxMemoryStartAddress.MaxLength = 15
        Me.txtBoxMemoryStartAddress.Name = "txtBoxMemoryStartAddress"
        Me.txtBoxMemoryStartAddress.Size = New System.Drawing.Size(70, 20)
        Me.txtBoxMemoryStartAddress.TabIndex = 8
        Me.txtBoxMemoryStartAddress.Text = "0"
        Me.txtBoxMemoryStartAddress.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(42, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Start Address"
        Me.Label6.Visible = False
        '
        'txtBoxMemorySize
        '
        Me.txtBoxMemorySize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoxMemorySize.Location = New System.Drawing.Point(111, 37)
        Me.txtBoxMemorySize.MaxLength = 15
        Me.txtBoxMemorySize.Name = "txtBoxMemorySize"
        Me.txtBoxMemorySize.Size = New System.Drawing.Size(70, 20)
        Me.txtBoxMemorySize.TabIndex = 6
        Me.txtBoxMemorySize.Text = "0"
        Me.txtBoxMemorySize.Visible = False
        '
        'lblMemorySize
        '
        Me.lblMemorySize.AutoSize = True
        Me.lblMemorySize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMemorySize.Location = New System.Drawing.Point(308, 45)
        Me.lblMemorySize.Name = "lblMemorySize"
        Me.lblMemorySize.Size = New System.Drawing.Size(13, 13)
        Me.lblMemorySize.TabIndex = 5
        Me.lblMemorySize.Text = "--"
        Me.lblMemorySize.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(82, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Size"
        Me.Label5.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox1.Controls.Add(Me.panelCRC)
        Me.GroupBox1.Controls.Add(Me.panelSumCSum)
        Me.GroupBox1.Controls.Add(Me.chkboxMotorolaNotation)
        Me.GroupBox1.Controls.Add(Me.optChksums8BitSum)
        Me.GroupBox1.Controls.Add(Me.optCRC8)
        Me.GroupBox1.Controls.Add(Me.optCRC32)
        Me.GroupBox1.Controls.Add(Me.optChksumsNone)
        Me.GroupBox1.Controls.Add(Me.optCRC16)
        Me.GroupBox1.Controls.Add(Me.optChksums16BitSum)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(532, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(439, 240)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Program Self Checksums (Dependency)"
        '
        'panelCRC
        '
        Me.panelCRC.BackColor = System.Drawing.Color.AliceBlue
        Me.panelCRC.Controls.Add(Me.btnCalc)
        Me.panelCRC.Controls.Add(Me.btnGenCRC32Table)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType9)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType3)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType2)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType5)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType8)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType1)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType6)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType0)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType4)
        Me.panelCRC.Controls.Add(Me.btnSetCRCType7)
        Me.panelCRC.Controls.Add(Me.chkboxRevCRCResultB4Xor)
        Me.panelCRC.Controls.Add(Me.chkboxReverseDataIn)
        Me.panelCRC.Controls.Add(Me.txtboxFinalCRCxxXor)
        Me.panelCRC.Controls.Add(Me.Label13)
        Me.panelCRC.Controls.Add(Me.txtboxInitValue)
        Me.panelCRC.Controls.Add(Me.Label14)
        Me.panelCRC.Controls.Add(Me.txtboxCRCxxPoly)
        Me.panelCRC.Controls.Add(Me.Label15)
        Me.panelCRC.Location = New System.Drawing.Point(11, 35)
        Me.panelCRC.Name = "panelCRC"
        Me.panelCRC.Size = New System.Drawing.Size(418, 165)
        Me.panelCRC.TabIndex = 20
        '
        'btnCalc
        '
        Me.btnCalc.BackColor = System.Drawing.Color.OrangeRed
        Me.btnCalc.Font = New System.Drawing.Font("MingLiU", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalc.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnCalc.Location = New System.Drawing.Point(301, 36)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(105, 26)
        Me.btnCalc.TabIndex = 34
        Me.btnCalc.Text = "计算 COMPUTE"
        Me.btnCalc.UseVisualStyleBackColor = False
        Me.btnCalc.Visible = False
        '
        'btnGenCRC32Table
        '
        Me.btnGenCRC32Table.BackColor = System.Drawing.Color.OrangeRed
        Me.btnGenCRC32Table.Font = New System.Drawing.Font("MingLiU", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenCRC32Table.ForeColor = System.Drawing.Color.Ivory
        Me.btnGenCRC32Table.Location = New System.Drawing.Point(301, 9)
        Me.btnGenCRC32Table.Name = "btnGenCRC32Table"
        Me.btnGenCRC32Table.Size = New System.Drawing.Size(105, 26)
        Me.btnGenCRC32Table.TabIndex = 33
        Me.btnGenCRC32Table.Text = "CRC 表 Table"
        Me.btnGenCRC32Table.UseVisualStyleBackColor = False
        Me.btnGenCRC32Table.Visible = False
        '
        'btnSetCRCType9
        '
        Me.btnSetCRCType9.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType9.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType9.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType9.Location = New System.Drawing.Point(333, 135)
        Me.btnSetCRCType9.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetCRCType9.Name = "btnSetCRCType9"
        Me.btnSetCRCType9.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType9.TabIndex = 32
        Me.btnSetCRCType9.Text = "CRC32/XFER"
        Me.btnSetCRCType9.UseVisualStyleBackColor = False
        '
        'btnSetCRCType3
        '
        Me.btnSetCRCType3.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType3.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType3.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType3.Location = New System.Drawing.Point(251, 114)
        Me.btnSetCRCType3.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetCRCType3.Name = "btnSetCRCType3"
        Me.btnSetCRCType3.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType3.TabIndex = 28
        Me.btnSetCRCType3.Text = "CRC32Q"
        Me.btnSetCRCType3.UseVisualStyleBackColor = False
        '
        'btnSetCRCType2
        '
        Me.btnSetCRCType2.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType2.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType2.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType2.Location = New System.Drawing.Point(168, 114)
        Me.btnSetCRCType2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetCRCType2.Name = "btnSetCRCType2"
        Me.btnSetCRCType2.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType2.TabIndex = 30
        Me.btnSetCRCType2.Text = "CRC32D"
        Me.btnSetCRCType2.UseVisualStyleBackColor = False
        '
        'btnSetCRCType5
        '
        Me.btnSetCRCType5.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType5.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType5.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType5.Location = New System.Drawing.Point(3, 137)
        Me.btnSetCRCType5.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetCRCType5.Name = "btnSetCRCType5"
        Me.btnSetCRCType5.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType5.TabIndex = 31
        Me.btnSetCRCType5.Text = "CRC32/BZIP2"
        Me.btnSetCRCType5.UseVisualStyleBackColor = False
        '
        'btnSetCRCType8
        '
        Me.btnSetCRCType8.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType8.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType8.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType8.Location = New System.Drawing.Point(251, 135)
        Me.btnSetCRCType8.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetCRCType8.Name = "btnSetCRCType8"
        Me.btnSetCRCType8.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType8.TabIndex = 29
        Me.btnSetCRCType8.Text = "CRC32/XFER"
        Me.btnSetCRCType8.UseVisualStyleBackColor = False
        '
        'btnSetCRCType1
        '
        Me.btnSetCRCType1.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType1.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType1.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType1.Location = New System.Drawing.Point(84, 114)
        Me.btnSetCRCType1.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetCRCType1.Name = "btnSetCRCType1"
        Me.btnSetCRCType1.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType1.TabIndex = 26
        Me.btnSetCRCType1.Text = "CRC32C"
        Me.btnSetCRCType1.UseVisualStyleBackColor = False
        '
        'btnSetCRCType6
        '
        Me.btnSetCRCType6.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType6.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType6.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType6.Location = New System.Drawing.Point(84, 137)
        Me.btnSetCRCType6.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetCRCType6.Name = "btnSetCRCType6"
        Me.btnSetCRCType6.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType6.TabIndex = 27
        Me.btnSetCRCType6.Text = "CRC32/MPEG2"
        Me.btnSetCRCType6.UseVisualStyleBackColor = False
        '
        'btnSetCRCType0
        '
        Me.btnSetCRCType0.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType0.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType0.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType0.Location = New System.Drawing.Point(3, 114)
        Me.btnSetCRCType0.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetCRCType0.Name = "btnSetCRCType0"
        Me.btnSetCRCType0.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType0.TabIndex = 23
        Me.btnSetCRCType0.Text = "CCITT-32"
        Me.btnSetCRCType0.UseVisualStyleBackColor = False
        '
        'btnSetCRCType4
        '
        Me.btnSetCRCType4.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType4.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType4.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType4.Location = New System.Drawing.Point(333, 114)
        Me.btnSetCRCType4.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSetCRCType4.Name = "btnSetCRCType4"
        Me.btnSetCRCType4.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType4.TabIndex = 24
        Me.btnSetCRCType4.Text = "CRC32/POSIX"
        Me.btnSetCRCType4.UseVisualStyleBackColor = False
        '
        'btnSetCRCType7
        '
        Me.btnSetCRCType7.BackColor = System.Drawing.Color.SteelBlue
        Me.btnSetCRCType7.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetCRCType7.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSetCRCType7.Location = New System.Drawing.Point(168, 136)
        Me.btnSetCRCType7.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSetCRCType7.Name = "btnSetCRCType7"
        Me.btnSetCRCType7.Size = New System.Drawing.Size(80, 20)
        Me.btnSetCRCType7.TabIndex = 25
        Me.btnSetCRCType7.Text = "CRC32/JAMCRC"
        Me.btnSetCRCType7.UseVisualStyleBackColor = False
        '
        'chkboxRevCRCResultB4Xor
        '
        Me.chkboxRevCRCResultB4Xor.AutoSize = True
        Me.chkboxRevCRCResultB4Xor.Font = New System.Drawing.Font("MingLiU", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkboxRevCRCResultB4Xor.Location = New System.Drawing.Point(10, 92)
        Me.chkboxRevCRCResultB4Xor.Name = "chkboxRevCRCResultB4Xor"
        Me.chkboxRevCRCResultB4Xor.Size = New System.Drawing.Size(372, 15)
        Me.chkboxRevCRCResultB4Xor.TabIndex = 20
        Me.chkboxRevCRCResultB4Xor.Text = "倒转字节后才XOR校验结果Reverse CRC result before Final XOR"
        Me.chkboxRevCRCResultB4Xor.UseVisualStyleBackColor = True
        '
        'chkboxReverseDataIn
        '
        Me.chkboxReverseDataIn.AutoSize = True
        Me.chkboxReverseDataIn.Font = New System.Drawing.Font("MingLiU", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkboxReverseDataIn.Location = New System.Drawing.Point(10, 76)
        Me.chkboxReverseDataIn.Name = "chkboxReverseDataIn"
        Me.chkboxReverseDataIn.Size = New System.Drawing.Size(180, 15)
        Me.chkboxReverseDataIn.TabIndex = 19
        Me.chkboxReverseDataIn.Text = "倒转字节 Reverse Data Byte"
        Me.chkboxReverseDataIn.UseVisualStyleBackColor = True
        '
        'txtboxFinalCRCxxXor
        '
        Me.txtboxFinalCRCxxXor.BackColor = System.Drawing.SystemColors.Control
        Me.txtboxFinalCRCxxXor.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtboxFinalCRCxxXor.Location = New System.Drawing.Point(9, 27)
        Me.txtboxFinalCRCxxXor.MaxLength = 8
        Me.txtboxFinalCRCxxXor.Name = "txtboxFinalCRCxxXor"
        Me.txtboxFinalCRCxxXor.Size = New System.Drawing.Size(79, 20)
        Me.txtboxFinalCRCxxXor.TabIndex = 18
        Me.txtboxFinalCRCxxXor.Text = "0000"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MingLiU", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(91, 53)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(143, 11)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "多项式 Polynomial (Hex)"
        '
        'txtboxInitValue
        '
        Me.txtboxInitValue.BackColor = System.Drawing.SystemColors.Control
        Me.txtboxInitValue.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtboxInitValue.Location = New System.Drawing.Point(9, 6)
        Me.txtboxInitValue.MaxLength = 8
        Me.txtboxInitValue.Name = "txtboxInitValue"
        Me.txtboxInitValue.Size = New System.Drawing.Size(79, 20)
        Me.txtboxInitValue.TabIndex = 16
        Me.txtboxInitValue.Text = "FFFF"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("MingLiU", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(90, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(161, 11)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "初始值 Initial Value (Hex)"
        '
        'txtboxCRCxxPoly
        '
        Me.txtboxCRCxxPoly.BackColor = System.Drawing.SystemColors.Control
        Me.txtboxCRCxxPoly.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtboxCRCxxPoly.Location = New System.Drawing.Point(9, 49)
        Me.txtboxCRCxxPoly.MaxLength = 8
        Me.txtboxCRCxxPoly.Name = "txtboxCRCxxPoly"
        Me.txtboxCRCxxPoly.Size = New System.Drawing.Size(79, 20)
        Me.txtboxCRCxxPoly.TabIndex = 1
        Me.txtboxCRCxxPoly.Text = "1021"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("MingLiU", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(90, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(185, 11)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "校验结果Final Value: XOR (hex)"
        '
        'panelSumCSum
        '
        Me.panelSumCSum.BackColor = System.Drawing.Color.AliceBlue
        Me.panelSumCSum.Controls.Add(Me.Label10)
        Me.panelSumCSum.Controls.Add(Me.Label1)
        Me.panelSumCSum.Controls.Add(Me.optSumCSum2sCompliment)
        Me.panelSumCSum.Controls.Add(Me.optSumCSum1sCompliment)
        Me.panelSumCSum.Controls.Add(Me.optSumCSumDirect)
        Me.panelSumCSum.Location = New System.Drawing.Point(4, 19)
        Me.panelSumCSum.Name = "panelSumCSum"
        Me.panelSumCSum.Size = New System.Drawing.Size(418, 165)
        Me.panelSumCSum.TabIndex = 20
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(47, 37)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(259, 14)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Final Sum Checksums Results options:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(47, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 14)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "校验结果后加添算法选择:"
        '
        'optSumCSum2sCompliment
        '
        Me.optSumCSum2sCompliment.AutoSize = True
        Me.optSumCSum2sCompliment.Checked = True
        Me.optSumCSum2sCompliment.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.optSumCSum2sCompliment.Location = New System.Drawing.Point(50, 115)
        Me.optSumCSum2sCompliment.Name = "optSumCSum2sCompliment"
        Me.optSumCSum2sCompliment.Size = New System.Drawing.Size(326, 18)
        Me.optSumCSum2sCompliment.TabIndex = 2
        Me.optSumCSum2sCompliment.TabStop = True
        Me.optSumCSum2sCompliment.Text = "校验结果Final Value: XOR+1 (2's Compliment)"
        Me.optSumCSum2sCompliment.UseVisualStyleBackColor = True
        '
        'optSumCSum1sCompliment
        '
        Me.optSumCSum1sCompliment.AutoSize = True
        Me.optSumCSum1sCompliment.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.optSumCSum1sCompliment.Location = New System.Drawing.Point(50, 90)
        Me.optSumCSum1sCompliment.Name = "optSumCSum1sCompliment"
        Me.optSumCSum1sCompliment.Size = New System.Drawing.Size(319, 18)
        Me.optSumCSum1sCompliment.TabIndex = 1
        Me.optSumCSum1sCompliment.Text = "校验结果Final Value: XOR  (1's Compliment)"
        Me.optSumCSum1sCompliment.UseVisualStyleBackColor = True
        '
        'optSumCSumDirect
        '
        Me.optSumCSumDirect.AutoSize = True
        Me.optSumCSumDirect.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSumCSumDirect.Location = New System.Drawing.Point(50, 65)
        Me.optSumCSumDirect.Name = "optSumCSumDirect"
        Me.optSumCSumDirect.Size = New System.Drawing.Size(242, 18)
        Me.optSumCSumDirect.TabIndex = 0
        Me.optSumCSumDirect.Text = "= 校验结果Final Value (无 None)"
        Me.optSumCSumDirect.UseVisualStyleBackColor = True
        '
        'chkboxMotorolaNotation
        '
        Me.chkboxMotorolaNotation.AutoSize = True
        Me.chkboxMotorolaNotation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkboxMotorolaNotation.Location = New System.Drawing.Point(312, 14)
        Me.chkboxMotorolaNotation.Name = "chkboxMotorolaNotation"
        Me.chkboxMotorolaNotation.Size = New System.Drawing.Size(110, 17)
        Me.chkboxMotorolaNotation.TabIndex = 22
        Me.chkboxMotorolaNotation.Text = "Motorola Notation"
        Me.chkboxMotorolaNotation.UseVisualStyleBackColor = True
        '
        'optChksums8BitSum
        '
        Me.optChksums8BitSum.AutoSize = True
        Me.optChksums8BitSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optChksums8BitSum.Location = New System.Drawing.Point(69, 215)
        Me.optChksums8BitSum.Name = "optChksums8BitSum"
        Me.optChksums8BitSum.Size = New System.Drawing.Size(75, 17)
        Me.optChksums8BitSum.TabIndex = 21
        Me.optChksums8BitSum.Text = "8-Bit Sums"
        '
        'optCRC8
        '
        Me.optCRC8.AutoSize = True
        Me.optCRC8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCRC8.Location = New System.Drawing.Point(233, 215)
        Me.optCRC8.Name = "optCRC8"
        Me.optCRC8.Size = New System.Drawing.Size(56, 17)
        Me.optCRC8.TabIndex = 19
        Me.optCRC8.Text = "CRC 8"
        '
        'optCRC32
        '
        Me.optCRC32.AutoSize = True
        Me.optCRC32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCRC32.Location = New System.Drawing.Point(367, 215)
        Me.optCRC32.Name = "optCRC32"
        Me.optCRC32.Size = New System.Drawing.Size(62, 17)
        Me.optCRC32.TabIndex = 5
        Me.optCRC32.Text = "CRC 32"
        '
        'optChksumsNone
        '
        Me.optChksumsNone.AutoSize = True
        Me.optChksumsNone.Enabled = False
        Me.optChksumsNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optChksumsNone.Location = New System.Drawing.Point(11, 215)
        Me.optChksumsNone.Name = "optChksumsNone"
        Me.optChksumsNone.Size = New System.Drawing.Size(51, 17)
        Me.optChksumsNone.TabIndex = 4
        Me.optChksumsNone.Text = "None"
        '
        'optCRC16
        '
        Me.optCRC16.AutoSize = True
        Me.optCRC16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCRC16.Location = New System.Drawing.Point(298, 215)
        Me.optCRC16.Name = "optCRC16"
        Me.optCRC16.Size = New System.Drawing.Size(62, 17)
        Me.optCRC16.TabIndex = 1
        Me.optCRC16.Text = "CRC 16"
        '
        'optChksums16BitSum
        '
        Me.optChksums16BitSum.AutoSize = True
        Me.optChksums16BitSum.Checked = True
        Me.optChksums16BitSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optChksums16BitSum.Location = New System.Drawing.Point(147, 215)
        Me.optChksums16BitSum.Name = "optChksums16BitSum"
        Me.optChksums16BitSum.Size = New System.Drawing.Size(81, 17)
        Me.optChksums16BitSum.TabIndex = 0
        Me.optChksums16BitSum.TabStop = True
        Me.optChksums16BitSum.Text = "16-Bit Sums"
        '
        'txtApplicationChksumsAddr
        '
        Me.txtApplicationChksumsAddr.Enabled = False
        Me.txtApplicationChksumsAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApplicationChksumsAddr.Location = New System.Drawing.Point(360, 51)
        Me.txtApplicationChksumsAddr.MaxLength = 8
        Me.txtApplicationChksumsAddr.Name = "txtApplicationChksumsAddr"
        Me.txtApplicationChksumsAddr.Size = New System.Drawing.Size(71, 20)
        Me.txtApplicationChksumsAddr.TabIndex = 3
        Me.txtApplicationChksumsAddr.Text = "0"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MingLiU", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(288, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 28)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "CSums Addr 校验和地址"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox2.Controls.Add(Me.chkboxAddChecksums)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtApplicationChksumsAddr)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(2, 280)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 96)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "程序位置 Program location (Hex)"
        Me.GroupBox2.Visible = False
        '
        'chkboxAddChecksums
        '
        Me.chkboxAddChecksums.AutoSize = True
        Me.chkboxAddChecksums.Enabled = False
        Me.chkboxAddChecksums.Font = New System.Drawing.Font("Courier New", 7.0!, System.Drawing.FontStyle.Bold)
        Me.chkboxAddChecksums.Location = New System.Drawing.Point(295, 22)
        Me.chkboxAddChecksums.Name = "chkboxAddChecksums"
        Me.chkboxAddChecksums.Size = New System.Drawing.Size(175, 17)
        Me.chkboxAddChecksums.TabIndex = 37
        Me.chkboxAddChecksums.Text = "Add Checksums 加添校验和"
        Me.chkboxAddChecksums.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("MingLiU", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(10, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 30)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Start Addr 初始地址"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MingLiU", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(27, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 30)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "End Addr 终止地址"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtStartAddr
        '
        Me.txtStartAddr.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtStartAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtStartAddr.ForeColor = System.Drawing.Color.Black
        Me.txtStartAddr.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtStartAddr.Location = New System.Drawing.Point(21, 211)
        Me.txtStartAddr.MaxLength = 8
        Me.txtStartAddr.Name = "txtStartAddr"
        Me.txtStartAddr.Size = New System.Drawing.Size(166, 20)
        Me.txtStartAddr.TabIndex = 13
        Me.txtStartAddr.Text = "12345"
        Me.txtStartAddr.Visible = False
        '
        'txtEndAddr
        '
        Me.txtEndAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtEndAddr.Location = New System.Drawing.Point(19, 226)
        Me.txtEndAddr.MaxLength = 8
        Me.txtEndAddr.Name = "txtEndAddr"
        Me.txtEndAddr.Size = New System.Drawing.Size(170, 20)
        Me.txtEndAddr.TabIndex = 2
        Me.txtEndAddr.Text = "0"
        Me.txtEndAddr.Visible = False
        '
        'cmdGenIntelHexFile
        '
        Me.cmdGenIntelHexFile.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdGenIntelHexFile.Font = New System.Drawing.Font("MingLiU", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGenIntelHexFile.ForeColor = System.Drawing.Color.White
        Me.cmdGenIntelHexFile.Location = New System.Drawing.Point(15, 148)
        Me.cmdGenIntelHexFile.Name = "cmdGenIntelHexFile"
        Me.cmdGenIntelHexFile.Size = New System.Drawing.Size(200, 50)
        Me.cmdGenIntelHexFile.TabIndex = 6
        Me.cmdGenIntelHexFile.Text = " 生成英特尔十六进制文件   Generate Intel Hex File"
        Me.ToolTip1.SetToolTip(Me.cmdGenIntelHexFile, "  ")
        Me.cmdGenIntelHexFile.UseVisualStyleBackColor = False
        '
        'cmdGenS19HexFile
        '
        Me.cmdGenS19HexFile.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdGenS19HexFile.Font = New System.Drawing.Font("MingLiU", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGenS19HexFile.ForeColor = System.Drawing.Color.White
        Me.cmdGenS19HexFile.Location = New System.Drawing.Point(15, 95)
        Me.cmdGenS19HexFile.Name = "cmdGenS19HexFile"
        Me.cmdGenS19HexFile.Size = New System.Drawing.Size(200, 50)
        Me.cmdGenS19HexFile.TabIndex = 10
        Me.cmdGenS19HexFile.Text = " 生成摩托罗拉S19文件     Generate Motorola S19 File"
        Me.cmdGenS19HexFile.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.YellowGreen
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.chkboxInclPCAddr)
        Me.GroupBox3.Controls.Add(Me.txtBoxS19StartAddress)
        Me.GroupBox3.Controls.Add(Me.txtBoxS19Header)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(466, 90)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "S19 information"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(85, 62)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(18, 13)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "0x"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkboxInclPCAddr
        '
        Me.chkboxInclPCAddr.AutoSize = True
        Me.chkboxInclPCAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkboxInclPCAddr.Location = New System.Drawing.Point(182, 60)
        Me.chkboxInclPCAddr.Name = "chkboxInclPCAddr"
        Me.chkboxInclPCAddr.Size = New System.Drawing.Size(268, 17)
        Me.chkboxInclPCAddr.TabIndex = 16
        Me.chkboxInclPCAddr.Text = " 包括程序开始地址Include Program Start Address"
        Me.chkboxInclPCAddr.UseVisualStyleBackColor = True
        '
        'txtBoxS19StartAddress
        '
        Me.txtBoxS19StartAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoxS19StartAddress.Location = New System.Drawing.Point(101, 61)
        Me.txtBoxS19StartAddress.MaxLength = 6
        Me.txtBoxS19StartAddress.Name = "txtBoxS19StartAddress"
        Me.txtBoxS19StartAddress.Size = New System.Drawing.Size(78, 20)
        Me.txtBoxS19StartAddress.TabIndex = 15
        Me.txtBoxS19StartAddress.Text = "0"
        '
        'txtBoxS19Header
        '
        Me.txtBoxS19Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoxS19Header.Location = New System.Drawing.Point(92, 19)
        Me.txtBoxS19Header.MaxLength = 30
        Me.txtBoxS19Header.Name = "txtBoxS19Header"
        Me.txtBoxS19Header.Size = New System.Drawing.Size(368, 20)
        Me.txtBoxS19Header.TabIndex = 14
        Me.txtBoxS19Header.Text = "Project"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(0, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 29)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "程序开始地址 PC Start Addr"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 18)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "头信息 Header"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(103, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(22, 12)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Hex"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.LightGray
        Me.Label11.Font = New System.Drawing.Font("MingLiU", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label11.Location = New System.Drawing.Point(6, 630)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(965, 28)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "有效期至2022年12月       联系: info@contoso.example"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.SeaGreen
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.optBlk16K)
        Me.GroupBox4.Controls.Add(Me.optBlk8K)
        Me.GroupBox4.Controls.Add(Me.txtboxOptBlkSizeUserDefine)
        Me.GroupBox4.Controls.Add(Me.optBlk4K)
        Me.GroupBox4.Controls.Add(Me.optBlk2K)
        Me.GroupBox4.Controls.Add(Me.optBlkUserDefine)
        Me.GroupBox4.Controls.Add(Me.optBlk1K)
        Me.GroupBox4.Controls.Add(Me.optBlk32K)
        Me.GroupBox4.Controls.Add(Me.optBlk64K)
        Me.GroupBox4.Controls.Add(Me.chkboxSplitFileOut)
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(8, 105)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(201, 222)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Gen Asc Hex File (Reserved)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(137, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 12)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "(K=1024)"
        '
        'optBlk16K
        '
        Me.optBlk16K.AutoSize = True
        Me.optBlk16K.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBlk16K.Location = New System.Drawing.Point(20, 82)
        Me.optBlk16K.Name = "optBlk16K"
        Me.optBlk16K.Size = New System.Drawing.Size(64, 16)
        Me.optBlk16K.TabIndex = 15
        Me.optBlk16K.Text = "16K Block"
        Me.optBlk16K.UseVisualStyleBackColor = True
        '
        'optBlk8K
        '
        Me.optBlk8K.AutoSize = True
        Me.optBlk8K.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBlk8K.Location = New System.Drawing.Point(20, 65)
        Me.optBlk8K.Name = "optBlk8K"
        Me.optBlk8K.Size = New System.Drawing.Size(59, 16)
        Me.optBlk8K.TabIndex = 14
        Me.optBlk8K.Text = "8K Block"
        Me.optBlk8K.UseVisualStyleBackColor = True
        '
        'txtboxOptBlkSizeUserDefine
        '
        Me.txtboxOptBlkSizeUserDefine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtboxOptBlkSizeUserDefine.Location = New System.Drawing.Point(76, 132)
        Me.txtboxOptBlkSizeUserDefine.MaxLength = 15
        Me.txtboxOptBlkSizeUserDefine.Name = "txtboxOptBlkSizeUserDefine"
        Me.txtboxOptBlkSizeUserDefine.Size = New System.Drawing.Size(55, 20)
        Me.txtboxOptBlkSizeUserDefine.TabIndex = 19
        Me.txtboxOptBlkSizeUserDefine.Text = "128K"
        '
        'optBlk4K
        '
        Me.optBlk4K.AutoSize = True
        Me.optBlk4K.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBlk4K.Location = New System.Drawing.Point(20, 48)
        Me.optBlk4K.Name = "optBlk4K"
        Me.optBlk4K.Size = New System.Drawing.Size(59, 16)
        Me.optBlk4K.TabIndex = 13
        Me.optBlk4K.Text = "4K Block"
        Me.optBlk4K.UseVisualStyleBackColor = True
        '
        'optBlk2K
        '
        Me.optBlk2K.AutoSize = True
        Me.optBlk2K.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBlk2K.Location = New System.Drawing.Point(20, 31)
        Me.optBlk2K.Name = "optBlk2K"
        Me.optBlk2K.Size = New System.Drawing.Size(59, 16)
        Me.optBlk2K.TabIndex = 12
        Me.optBlk2K.Text = "2K Block"
        Me.optBlk2K.UseVisualStyleBackColor = True
        '
        'optBlkUserDefine
        '
        Me.optBlkUserDefine.AutoSize = True
        Me.optBlkUserDefine.Checked = True
        Me.optBlkUserDefine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBlkUserDefine.Location = New System.Drawing.Point(19, 133)
        Me.optBlkUserDefine.Name = "optBlkUserDefine"
        Me.optBlkUserDefine.Size = New System.Drawing.Size(51, 17)
        Me.optBlkUserDefine.TabIndex = 18
        Me.optBlkUserDefine.TabStop = True
        Me.optBlkUserDefine.Text = "Bytes"
        Me.optBlkUserDefine.UseVisualStyleBackColor = True
        '
        'optBlk1K
        '
        Me.optBlk1K.AutoSize = True
        Me.optBlk1K.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBlk1K.Location = New System.Drawing.Point(20, 14)
        Me.optBlk1K.Name = "optBlk1K"
        Me.optBlk1K.Size = New System.Drawing.Size(59, 16)
        Me.optBlk1K.TabIndex = 0
        Me.optBlk1K.Text = "1K Block"
        Me.optBlk1K.UseVisualStyleBackColor = True
        '
        'optBlk32K
        '
        Me.optBlk32K.AutoSize = True
        Me.optBlk32K.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBlk32K.Location = New System.Drawing.Point(19, 99)
        Me.optBlk32K.Name = "optBlk32K"
        Me.optBlk32K.Size = New System.Drawing.Size(64, 16)
        Me.optBlk32K.TabIndex = 16
        Me.optBlk32K.Text = "32K Block"
        Me.optBlk32K.UseVisualStyleBackColor = True
        '
        'optBlk64K
        '
        Me.optBlk64K.AutoSize = True
        Me.optBlk64K.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBlk64K.Location = New System.Drawing.Point(19, 116)
        Me.optBlk64K.Name = "optBlk64K"
        Me.optBlk64K.Size = New System.Drawing.Size(64, 16)
        Me.optBlk64K.TabIndex = 17
        Me.optBlk64K.Text = "64K Block"
        Me.optBlk64K.UseVisualStyleBackColor = True
        '
        'chkboxSplitFileOut
        '
        Me.chkboxSplitFileOut.AutoSize = True
        Me.chkboxSplitFileOut.Location = New System.Drawing.Point(19, 158)
        Me.chkboxSplitFileOut.Name = "chkboxSplitFileOut"
        Me.chkboxSplitFileOut.Size = New System.Drawing.Size(149, 17)
        Me.chkboxSplitFileOut.TabIndex = 11
        Me.chkboxSplitFileOut.Text = "分割输出 Split Output"
        Me.chkboxSplitFileOut.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupBox5.Controls.Add(Me.GroupBox7)
        Me.GroupBox5.Controls.Add(Me.GroupBox8)
        Me.GroupBox5.Controls.Add(Me.chkboxBINSizeCountFrom1)
        Me.GroupBox5.Controls.Add(Me.cmdLoadAppHexCode)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.rbLoadOptS19)
        Me.GroupBox5.Controls.Add(Me.rbLoadOptIntelHex)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        Me.GroupBox5.Location = New System.Drawing.Point(8, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(520, 100)
        Me.GroupBox5.TabIndex = 18
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "导入S19/Hex数据 Load S19/ Hex File"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.optPerMemoryOrder)
        Me.GroupBox7.Controls.Add(Me.optPerHexFileOrder)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox7.Location = New System.Drawing.Point(135, 23)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(226, 70)
        Me.GroupBox7.TabIndex = 43
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "S19段数据排例 S19 Segment Orders"
        '
        'optPerMemoryOrder
        '
        Me.optPerMemoryOrder.AutoSize = True
        Me.optPerMemoryOrder.Checked = True
        Me.optPerMemoryOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPerMemoryOrder.ForeColor = System.Drawing.Color.Blue
        Me.optPerMemoryOrder.Location = New System.Drawing.Point(7, 20)
        Me.optPerMemoryOrder.Name = "optPerMemoryOrder"
        Me.optPerMemoryOrder.Size = New System.Drawing.Size(200, 17)
        Me.optPerMemoryOrder.TabIndex = 17
        Me.optPerMemoryOrder.TabStop = True
        Me.optPerMemoryOrder.Text = "以线性排例 Order by Linear Memory"
        Me.optPerMemoryOrder.UseVisualStyleBackColor = True
        '
        'optPerHexFileOrder
        '
        Me.optPerHexFileOrder.AutoSize = True
        Me.optPerHexFileOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPerHexFileOrder.ForeColor = System.Drawing.Color.Blue
        Me.optPerHexFileOrder.Location = New System.Drawing.Point(8, 42)
        Me.optPerHexFileOrder.Name = "optPerHexFileOrder"
        Me.optPerHexFileOrder.Size = New System.Drawing.Size(197, 17)
        Me.optPerHexFileOrder.TabIndex = 16
        Me.optPerHexFileOrder.Text = "以导入S19排例 Per S19 Sequence"
        Me.optPerHexFileOrder.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.optBkFillExcl)
        Me.GroupBox8.Controls.Add(Me.txtBackFill)
        Me.GroupBox8.Controls.Add(Me.optBkFillInc)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox8.Location = New System.Drawing.Point(6, 23)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(123, 70)
        Me.GroupBox8.TabIndex = 44
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "回填数据 Back Fill"
        '
        'optBkFillExcl
        '
        Me.optBkFillExcl.AutoSize = True
        Me.optBkFillExcl.Checked = True
        Me.optBkFillExcl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBkFillExcl.ForeColor = System.Drawing.Color.Blue
        Me.optBkFillExcl.Location = New System.Drawing.Point(16, 20)
        Me.optBkFillExcl.Name = "optBkFillExcl"
        Me.optBkFillExcl.Size = New System.Drawing.Size(90, 17)
        Me.optBkFillExcl.TabIndex = 15
        Me.optBkFillExcl.TabStop = True
        Me.optBkFillExcl.Text = "无需填写 No"
        Me.optBkFillExcl.UseVisualStyleBackColor = True
        '
        'txtBackFill
        '
        Me.txtBackFill.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBackFill.Location = New System.Drawing.Point(84, 40)
        Me.txtBackFill.MaxLength = 2
        Me.txtBackFill.Name = "txtBackFill"
        Me.txtBackFill.Size = New System.Drawing.Size(24, 20)
        Me.txtBackFill.TabIndex = 13
        Me.txtBackFill.Text = "FF"
        '
        'optBkFillInc
        '
        Me.optBkFillInc.AutoSize = True
        Me.optBkFillInc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBkFillInc.ForeColor = System.Drawing.Color.Blue
        Me.optBkFillInc.Location = New System.Drawing.Point(16, 42)
        Me.optBkFillInc.Name = "optBkFillInc"
        Me.optBkFillInc.Size = New System.Drawing.Size(64, 17)
        Me.optBkFillInc.TabIndex = 14
        Me.optBkFillInc.Text = "填写 Fill"
        Me.optBkFillInc.UseVisualStyleBackColor = True
        '
        'chkboxBINSizeCountFrom1
        '
        Me.chkboxBINSizeCountFrom1.AutoSize = True
        Me.chkboxBINSizeCountFrom1.Checked = True
        Me.chkboxBINSizeCountFrom1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkboxBINSizeCountFrom1.Font = New System.Drawing.Font("Courier New", 7.0!, System.Drawing.FontStyle.Bold)
        Me.chkboxBINSizeCountFrom1.Location = New System.Drawing.Point(369, 12)
        Me.chkboxBINSizeCountFrom1.Name = "chkboxBINSizeCountFrom1"
        Me.chkboxBINSizeCountFrom1.Size = New System.Drawing.Size(104, 17)
        Me.chkboxBINSizeCountFrom1.TabIndex = 36
        Me.chkboxBINSizeCountFrom1.Text = "大小从１数起"
        Me.chkboxBINSizeCountFrom1.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Courier New", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label20.Location = New System.Drawing.Point(382, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(140, 14)
        Me.Label20.TabIndex = 41
        Me.Label20.Text = " Size Count From 1 "
        '
        'BtnQuit
        '
        Me.BtnQuit.BackColor = System.Drawing.Color.Purple
        Me.BtnQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuit.ForeColor = System.Drawing.Color.White
        Me.BtnQuit.Location = New System.Drawing.Point(419, 211)
        Me.BtnQuit.Name = "BtnQuit"
        Me.BtnQuit.Size = New System.Drawing.Size(106, 35)
        Me.BtnQuit.TabIndex = 21
        Me.BtnQuit.Text = "退出 Quit"
        Me.BtnQuit.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ItemSize = New System.Drawing.Size(216, 30)
        Me.TabControl1.Location = New System.Drawing.Point(8, 252)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(963, 373)
        Me.TabControl1.TabIndex = 22
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.chklistboxSegS19)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(955, 335)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "S19-Intel Hex 文件管理 File Management"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chklistboxSegS19
        '
        Me.chklistboxSegS19.BackColor = System.Drawing.Color.YellowGreen
        Me.chklistboxSegS19.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklistboxSegS19.FormattingEnabled = True
        Me.chklistboxSegS19.Location = New System.Drawing.Point(478, 13)
        Me.chklistboxSegS19.Name = "chklistboxSegS19"
        Me.chklistboxSegS19.Size = New System.Drawing.Size(458, 319)
        Me.chklistboxSegS19.TabIndex = 24
        Me.chklistboxSegS19.ThreeDCheckBoxes = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.opt32Byte)
        Me.GroupBox9.Controls.Add(Me.opt24Byte)
        Me.GroupBox9.Controls.Add(Me.opt16Byte)
        Me.GroupBox9.Controls.Add(Me.cmdGenS19HexFile)
        Me.GroupBox9.Controls.Add(Me.cmdGenIntelHexFile)
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox9.Location = New System.Drawing.Point(215, 119)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(240, 208)
        Me.GroupBox9.TabIndex = 25
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "十六进制字节长度 Hex Byte Length"
        '
        'opt32Byte
        '
        Me.opt32Byte.AutoSize = True
        Me.opt32Byte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt32Byte.Location = New System.Drawing.Point(21, 69)
        Me.opt32Byte.Name = "opt32Byte"
        Me.opt32Byte.Size = New System.Drawing.Size(108, 17)
        Me.opt32Byte.TabIndex = 13
        Me.opt32Byte.Text = "32 字节 32 Bytes"
        Me.opt32Byte.UseVisualStyleBackColor = True
        '
        'opt24Byte
        '
        Me.opt24Byte.AutoSize = True
        Me.opt24Byte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt24Byte.Location = New System.Drawing.Point(21, 49)
        Me.opt24Byte.Name = "opt24Byte"
        Me.opt24Byte.Size = New System.Drawing.Size(108, 17)
        Me.opt24Byte.TabIndex = 12
        Me.opt24Byte.Text = "24 字节 24 Bytes"
        Me.opt24Byte.UseVisualStyleBackColor = True
        '
        'opt16Byte
        '
        Me.opt16Byte.AutoSize = True
        Me.opt16Byte.Checked = True
        Me.opt16Byte.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt16Byte.Location = New System.Drawing.Point(21, 28)
        Me.opt16Byte.Name = "opt16Byte"
        Me.opt16Byte.Size = New System.Drawing.Size(108, 17)
        Me.opt16Byte.TabIndex = 11
        Me.opt16Byte.TabStop = True
        Me.opt16Byte.Text = "16 字节 16 Bytes"
        Me.opt16Byte.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.LemonChiffon
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.chkboxGenNoHeaderBinFile)
        Me.TabPage2.Controls.Add(Me.btnBinHeaderMoveDown)
        Me.TabPage2.Controls.Add(Me.btnBinHeaderMoveUp)
        Me.TabPage2.Controls.Add(Me.btnGenBIN)
        Me.TabPage2.Controls.Add(Me.chklistboxSegBIN)
        Me.TabPage2.Controls.Add(Me.btnSaveBinHeaderFile)
        Me.TabPage2.Controls.Add(Me.btnBinHeaderDeleteItem)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.btnBinHeaderClear)
        Me.TabPage2.Controls.Add(Me.btnLoadBinHeaderFile)
        Me.TabPage2.Controls.Add(Me.lvBinHeader)
        Me.TabPage2.ForeColor = System.Drawing.Color.Black
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(955, 335)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "BIN 文件管理 File Management"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(639, 6)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(139, 26)
        Me.Label21.TabIndex = 42
        Me.Label21.Text = "另生成无 BIN 头文        Also Gen No BIN Header"
        '
        'chkboxGenNoHeaderBinFile
        '
        Me.chkboxGenNoHeaderBinFile.AutoSize = True
        Me.chkboxGenNoHeaderBinFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkboxGenNoHeaderBinFile.Location = New System.Drawing.Point(621, 13)
        Me.chkboxGenNoHeaderBinFile.Name = "chkboxGenNoHeaderBinFile"
        Me.chkboxGenNoHeaderBinFile.Size = New System.Drawing.Size(15, 14)
        Me.chkboxGenNoHeaderBinFile.TabIndex = 41
        Me.chkboxGenNoHeaderBinFile.UseVisualStyleBackColor = True
        '
        'btnBinHeaderMoveDown
        '
        Me.btnBinHeaderMoveDown.BackColor = System.Drawing.Color.Transparent
        Me.btnBinHeaderMoveDown.Font = New System.Drawing.Font("Wingdings", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnBinHeaderMoveDown.ForeColor = System.Drawing.Color.Black
        Me.btnBinHeaderMoveDown.Location = New System.Drawing.Point(436, 8)
        Me.btnBinHeaderMoveDown.Name = "btnBinHeaderMoveDown"
        Me.btnBinHeaderMoveDown.Size = New System.Drawing.Size(30, 30)
        Me.btnBinHeaderMoveDown.TabIndex = 40
        Me.btnBinHeaderMoveDown.Text = "H"
        Me.ToolTip1.SetToolTip(Me.btnBinHeaderMoveDown, "下移 Shift Down")
        Me.btnBinHeaderMoveDown.UseVisualStyleBackColor = False
        '
        'btnBinHeaderMoveUp
        '
        Me.btnBinHeaderMoveUp.BackColor = System.Drawing.Color.Transparent
        Me.btnBinHeaderMoveUp.Font = New System.Drawing.Font("Wingdings", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnBinHeaderMoveUp.ForeColor = System.Drawing.Color.Black
        Me.btnBinHeaderMoveUp.Location = New System.Drawing.Point(406, 8)
        Me.btnBinHeaderMoveUp.Name = "btnBinHeaderMoveUp"
        Me.btnBinHeaderMoveUp.Size = New System.Drawing.Size(30, 30)
        Me.btnBinHeaderMoveUp.TabIndex = 39
        Me.btnBinHeaderMoveUp.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnBinHeaderMoveUp, "上移 Shift Up")
        Me.btnBinHeaderMoveUp.UseVisualStyleBackColor = False
        '
        'btnGenBIN
        '
        Me.btnGenBIN.BackColor = System.Drawing.Color.LimeGreen
        Me.btnGenBIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnGenBIN.ForeColor = System.Drawing.Color.Black
        Me.btnGenBIN.Location = New System.Drawing.Point(781, 7)
        Me.btnGenBIN.Name = "btnGenBIN"
        Me.btnGenBIN.Size = New System.Drawing.Size(166, 27)
        Me.btnGenBIN.TabIndex = 38
        Me.btnGenBIN.Text = "生成 BIN -  Make BIN"
        Me.ToolTip1.SetToolTip(Me.btnGenBIN, "生成BIN文件 Make BIN File")
        Me.btnGenBIN.UseVisualStyleBackColor = False
        '
        'chklistboxSegBIN
        '
        Me.chklistboxSegBIN.BackColor = System.Drawing.Color.Wheat
        Me.chklistboxSegBIN.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklistboxSegBIN.FormattingEnabled = True
        Me.chklistboxSegBIN.Location = New System.Drawing.Point(602, 39)
        Me.chklistboxSegBIN.Name = "chklistboxSegBIN"
        Me.chklistboxSegBIN.Size = New System.Drawing.Size(345, 289)
        Me.chklistboxSegBIN.TabIndex = 37
        '
        'btnSaveBinHeaderFile
        '
        Me.btnSaveBinHeaderFile.BackColor = System.Drawing.Color.GreenYellow
        Me.btnSaveBinHeaderFile.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnSaveBinHeaderFile.ForeColor = System.Drawing.Color.Navy
        Me.btnSaveBinHeaderFile.Location = New System.Drawing.Point(154, 2)
        Me.btnSaveBinHeaderFile.Name = "btnSaveBinHeaderFile"
        Me.btnSaveBinHeaderFile.Size = New System.Drawing.Size(44, 30)
        Me.btnSaveBinHeaderFile.TabIndex = 35
        Me.btnSaveBinHeaderFile.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btnSaveBinHeaderFile, "保全头信息 Save Header")
        Me.btnSaveBinHeaderFile.UseVisualStyleBackColor = False
        '
        'btnBinHeaderDeleteItem
        '
        Me.btnBinHeaderDeleteItem.BackColor = System.Drawing.Color.Tomato
        Me.btnBinHeaderDeleteItem.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnBinHeaderDeleteItem.ForeColor = System.Drawing.Color.Black
        Me.btnBinHeaderDeleteItem.Location = New System.Drawing.Point(489, 8)
        Me.btnBinHeaderDeleteItem.Name = "btnBinHeaderDeleteItem"
        Me.btnBinHeaderDeleteItem.Size = New System.Drawing.Size(36, 30)
        Me.btnBinHeaderDeleteItem.TabIndex = 34
        Me.btnBinHeaderDeleteItem.Text = """"
        Me.ToolTip1.SetToolTip(Me.btnBinHeaderDeleteItem, "删除 Delete")
        Me.btnBinHeaderDeleteItem.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.NavajoWhite
        Me.GroupBox6.Controls.Add(Me.btnCalcChksums)
        Me.GroupBox6.Controls.Add(Me.optCheckSums)
        Me.GroupBox6.Controls.Add(Me.optBinSegSize)
        Me.GroupBox6.Controls.Add(Me.txtBINItemData)
        Me.GroupBox6.Controls.Add(Me.btnItemAdd)
        Me.GroupBox6.Controls.Add(Me.optBinSegAddress)
        Me.GroupBox6.Controls.Add(Me.txtBINItemByteLen)
        Me.GroupBox6.Controls.Add(Me.optBinSegCount)
        Me.GroupBox6.Controls.Add(Me.btnBINItemUpdate)
        Me.GroupBox6.Controls.Add(Me.txtBINItemName)
        Me.GroupBox6.Controls.Add(Me.optBinHex_BCD)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.optBinAscii)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 39)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(200, 288)
        Me.GroupBox6.TabIndex = 29
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "头信息 Header"
        '
        'btnCalcChksums
        '
        Me.btnCalcChksums.BackColor = System.Drawing.Color.Transparent
        Me.btnCalcChksums.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalcChksums.ForeColor = System.Drawing.Color.DarkBlue
        Me.btnCalcChksums.Location = New System.Drawing.Point(101, 56)
        Me.btnCalcChksums.Name = "btnCalcChksums"
        Me.btnCalcChksums.Size = New System.Drawing.Size(76, 22)
        Me.btnCalcChksums.TabIndex = 38
        Me.btnCalcChksums.Text = "Calc 计算"
        Me.ToolTip1.SetToolTip(Me.btnCalcChksums, "更新头信息信号 Update Header Signal ")
        Me.btnCalcChksums.UseVisualStyleBackColor = False
        Me.btnCalcChksums.Visible = False
        '
        'optCheckSums
        '
        Me.optCheckSums.AutoSize = True
        Me.optCheckSums.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCheckSums.Location = New System.Drawing.Point(10, 61)
        Me.optCheckSums.Name = "optCheckSums"
        Me.optCheckSums.Size = New System.Drawing.Size(88, 18)
        Me.optCheckSums.TabIndex = 37
        Me.optCheckSums.Text = "Checksums"
        Me.optCheckSums.UseVisualStyleBackColor = True
        '
        'optBinSegSize
        '
        Me.optBinSegSize.AutoSize = True
        Me.optBinSegSize.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBinSegSize.Location = New System.Drawing.Point(10, 116)
        Me.optBinSegSize.Name = "optBinSegSize"
        Me.optBinSegSize.Size = New System.Drawing.Size(109, 18)
        Me.optBinSegSize.TabIndex = 36
        Me.optBinSegSize.Text = "Seg 大小Size"
        Me.optBinSegSize.UseVisualStyleBackColor = True
        '
        'txtBINItemData
        '
        Me.txtBINItemData.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBINItemData.Location = New System.Drawing.Point(69, 194)
        Me.txtBINItemData.Name = "txtBINItemData"
        Me.txtBINItemData.Size = New System.Drawing.Size(125, 20)
        Me.txtBINItemData.TabIndex = 31
        '
        'btnItemAdd
        '
        Me.btnItemAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnItemAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnItemAdd.ForeColor = System.Drawing.Color.RoyalBlue
        Me.btnItemAdd.Location = New System.Drawing.Point(11, 224)
        Me.btnItemAdd.Name = "btnItemAdd"
        Me.btnItemAdd.Size = New System.Drawing.Size(89, 29)
        Me.btnItemAdd.TabIndex = 23
        Me.btnItemAdd.Text = "加添 Add"
        Me.ToolTip1.SetToolTip(Me.btnItemAdd, "加添头信息信号 Add Header Signal ")
        Me.btnItemAdd.UseVisualStyleBackColor = False
        '
        'optBinSegAddress
        '
        Me.optBinSegAddress.AutoSize = True
        Me.optBinSegAddress.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBinSegAddress.Location = New System.Drawing.Point(10, 98)
        Me.optBinSegAddress.Name = "optBinSegAddress"
        Me.optBinSegAddress.Size = New System.Drawing.Size(130, 18)
        Me.optBinSegAddress.TabIndex = 35
        Me.optBinSegAddress.Text = "Seg 地址Address"
        Me.optBinSegAddress.UseVisualStyleBackColor = True
        '
        'txtBINItemByteLen
        '
        Me.txtBINItemByteLen.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBINItemByteLen.Location = New System.Drawing.Point(117, 170)
        Me.txtBINItemByteLen.Name = "txtBINItemByteLen"
        Me.txtBINItemByteLen.Size = New System.Drawing.Size(41, 20)
        Me.txtBINItemByteLen.TabIndex = 30
        '
        'optBinSegCount
        '
        Me.optBinSegCount.AutoSize = True
        Me.optBinSegCount.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBinSegCount.Location = New System.Drawing.Point(10, 80)
        Me.optBinSegCount.Name = "optBinSegCount"
        Me.optBinSegCount.Size = New System.Drawing.Size(116, 18)
        Me.optBinSegCount.TabIndex = 34
        Me.optBinSegCount.Text = "Seg 数点Count"
        Me.optBinSegCount.UseVisualStyleBackColor = True
        '
        'btnBINItemUpdate
        '
        Me.btnBINItemUpdate.BackColor = System.Drawing.Color.Transparent
        Me.btnBINItemUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBINItemUpdate.ForeColor = System.Drawing.Color.ForestGreen
        Me.btnBINItemUpdate.Location = New System.Drawing.Point(135, 224)
        Me.btnBINItemUpdate.Name = "btnBINItemUpdate"
        Me.btnBINItemUpdate.Size = New System.Drawing.Size(45, 29)
        Me.btnBINItemUpdate.TabIndex = 25
        Me.btnBINItemUpdate.Text = "OK"
        Me.ToolTip1.SetToolTip(Me.btnBINItemUpdate, "更新头信息信号 Update Header Signal ")
        Me.btnBINItemUpdate.UseVisualStyleBackColor = False
        '
        'txtBINItemName
        '
        Me.txtBINItemName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBINItemName.Location = New System.Drawing.Point(69, 145)
        Me.txtBINItemName.Name = "txtBINItemName"
        Me.txtBINItemName.Size = New System.Drawing.Size(125, 20)
        Me.txtBINItemName.TabIndex = 29
        '
        'optBinHex_BCD
        '
        Me.optBinHex_BCD.AutoSize = True
        Me.optBinHex_BCD.Checked = True
        Me.optBinHex_BCD.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBinHex_BCD.Location = New System.Drawing.Point(10, 24)
        Me.optBinHex_BCD.Name = "optBinHex_BCD"
        Me.optBinHex_BCD.Size = New System.Drawing.Size(74, 18)
        Me.optBinHex_BCD.TabIndex = 33
        Me.optBinHex_BCD.TabStop = True
        Me.optBinHex_BCD.Text = "Hex/BCD"
        Me.optBinHex_BCD.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(4, 173)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 19)
        Me.Label17.TabIndex = 27
        Me.Label17.Text = "字节长度 Length"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(4, 194)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 14)
        Me.Label18.TabIndex = 28
        Me.Label18.Text = "数据 Data"
        '
        'optBinAscii
        '
        Me.optBinAscii.AutoSize = True
        Me.optBinAscii.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBinAscii.Location = New System.Drawing.Point(10, 42)
        Me.optBinAscii.Name = "optBinAscii"
        Me.optBinAscii.Size = New System.Drawing.Size(60, 18)
        Me.optBinAscii.TabIndex = 32
        Me.optBinAscii.Text = "Ascii"
        Me.optBinAscii.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 148)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 14)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "名稱 Name "
        '
        'btnBinHeaderClear
        '
        Me.btnBinHeaderClear.BackColor = System.Drawing.Color.LightBlue
        Me.btnBinHeaderClear.Font = New System.Drawing.Font("Wingdings", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnBinHeaderClear.ForeColor = System.Drawing.Color.Black
        Me.btnBinHeaderClear.Location = New System.Drawing.Point(546, 9)
        Me.btnBinHeaderClear.Name = "btnBinHeaderClear"
        Me.btnBinHeaderClear.Size = New System.Drawing.Size(37, 30)
        Me.btnBinHeaderClear.TabIndex = 24
        Me.btnBinHeaderClear.Text = "2"
        Me.ToolTip1.SetToolTip(Me.btnBinHeaderClear, "新配置 New Configuration")
        Me.btnBinHeaderClear.UseVisualStyleBackColor = False
        '
        'btnLoadBinHeaderFile
        '
        Me.btnLoadBinHeaderFile.BackColor = System.Drawing.Color.GreenYellow
        Me.btnLoadBinHeaderFile.Font = New System.Drawing.Font("Wingdings", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnLoadBinHeaderFile.ForeColor = System.Drawing.Color.Black
        Me.btnLoadBinHeaderFile.Location = New System.Drawing.Point(99, 2)
        Me.btnLoadBinHeaderFile.Name = "btnLoadBinHeaderFile"
        Me.btnLoadBinHeaderFile.Size = New System.Drawing.Size(49, 30)
        Me.btnLoadBinHeaderFile.TabIndex = 22
        Me.btnLoadBinHeaderFile.Text = "1"
        Me.ToolTip1.SetToolTip(Me.btnLoadBinHeaderFile, "导入头信息 Load Header")
        Me.btnLoadBinHeaderFile.UseVisualStyleBackColor = False
        '
        'lvBinHeader
        '
        Me.lvBinHeader.BackColor = System.Drawing.Color.Wheat
        Me.lvBinHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvBinHeader.CheckBoxes = True
        Me.lvBinHeader.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader4})
        Me.lvBinHeader.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvBinHeader.FullRowSelect = True
        Me.lvBinHeader.GridLines = True
        Me.lvBinHeader.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        ListViewItem1.StateImageIndex = 0
        Me.lvBinHeader.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.lvBinHeader.Location = New System.Drawing.Point(208, 39)
        Me.lvBinHeader.MultiSelect = False
        Me.lvBinHeader.Name = "lvBinHeader"
        Me.lvBinHeader.Size = New System.Drawing.Size(392, 288)
        Me.lvBinHeader.TabIndex = 0
        Me.lvBinHeader.UseCompatibleStateImageBehavior = False
        Me.lvBinHeader.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "名稱Name"
        Me.ColumnHeader1.Width = 115
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "长度 Length"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 95
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "数据 Data"
        Me.ColumnHeader4.Width = 177
        '
        'btnShowDisplayDialog
        '
        Me.btnShowDisplayDialog.BackColor = System.Drawing.Color.Blue
        Me.btnShowDisplayDialog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowDisplayDialog.ForeColor = System.Drawing.Color.White
        Me.btnShowDisplayDialog.Location = New System.Drawing.Point(260, 211)
        Me.btnShowDisplayDialog.Name = "btnShowDisplayDialog"
        Me.btnShowDisplayDialog.Size = New System.Drawing.Size(153, 35)
        Me.btnShowDisplayDialog.TabIndex = 23
        Me.btnShowDisplayDialog.Text = "显示对白 Show Dialog"
        Me.btnShowDisplayDialog.UseVisualStyleBackColor = False
        '
        'rbLoadOptS19
        '
        Me.rbLoadOptS19.AutoSize = True
        Me.rbLoadOptS19.Checked = True
        Me.rbLoadOptS19.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbLoadOptS19.Location = New System.Drawing.Point(373, 47)
        Me.rbLoadOptS19.Name = "rbLoadOptS19"
        Me.rbLoadOptS19.Size = New System.Drawing.Size(41, 19)
        Me.rbLoadOptS19.TabIndex = 45
        Me.rbLoadOptS19.TabStop = True
        Me.rbLoadOptS19.Text = "S19"
        Me.rbLoadOptS19.UseVisualStyleBackColor = True
        '
        'rbLoadOptIntelHex
        '
        Me.rbLoadOptIntelHex.AutoSize = True
        Me.rbLoadOptIntelHex.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbLoadOptIntelHex.Location = New System.Drawing.Point(435, 47)
        Me.rbLoadOptIntelHex.Name = "rbLoadOptIntelHex"
        Me.rbLoadOptIntelHex.Size = New System.Drawing.Size(61, 19)
        Me.rbLoadOptIntelHex.TabIndex = 46
        Me.rbLoadOptIntelHex.Text = "Intel Hex"
        Me.rbLoadOptIntelHex.UseVisualStyleBackColor = True
        '
        'frmAsciiHex
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ClientSize = New System.Drawing.Size(979, 662)
        Me.Controls.Add(Me.BtnQuit)
        Me.Controls.Add(Me.txtStartAddr)
        Me.Controls.Add(Me.txtEndAddr)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.groupMemorySize)
        Me.Controls.Add(Me.btnShowDisplayDialog)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 2)
        Me.Name = "frmAsciiHex"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contoso Tools ASCII Hex File Generator"
        Me.groupMemorySize.ResumeLayout(False)
        Me.groupMemorySize.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.panelCRC.ResumeLayout(False)
        Me.panelCRC.PerformLayout()
        Me.panelSumCSum.ResumeLayout(False)
        Me.panelSumCSum.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
