Partial Public Class frmAsciiHex
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Convert gives 4294967295 (2^32 - 1). A Long keeps it positive, which a 32-bit Integer
    ''' cannot.
    ''' </summary>
    Private IHC_l32bitMasked As Long = Convert.ToInt64("FFFFFFFF", 16)

    ''' <summary>
    ''' VB gives the upper bound, not the count, so this holds 16777217 entries (indices 0 to
    ''' &amp;H1000000), covering every 24-bit address. At four bytes per Integer it takes about 64
    ''' MB.
    ''' </summary>
    Private BufferApp(16777216) As Integer
    ''' <summary>
    ''' Upper bound 257 gives 258 entries, indices 0 to 257.
    ''' </summary>
    Private IHC_iHexStrData(257) As Integer
    ''' <summary>
    ''' Upper bound 150 gives 151 entries, indices 0 to 150.
    ''' </summary>
    Private IHC_iS19StrData(150) As Integer

    'Hex File Segementation - BIN File
    Private SegmentationByHexFileStart(50) As Long  'Maximum of 50 segmentations
    ''' <summary>
    ''' Index i here pairs with index i in SegmentationByHexFileStart, so both arrays must keep the
    ''' same bound.
    ''' </summary>
    Private SegmentationByHexFileEnd(50) As Long

    'Data Checksum
    Dim ValidPageIdx(256) As Boolean

    'Global file paths
    Public AscHexFileFolder As String = ""
    Public AscHexDataFile As String = ""
    Public AscHexLoadFolder As String = ""
    Public TempFolder As String = ""
    Public AscHexSaveFolder As String = ""


    'True if user clicks either by user or by program
    Private Form1_boCSumPanelEnabled As Boolean = True
    Private Form1_boUserDateNotExpired As Boolean = True 'flag indicates if the expiration date is met

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from the finalizer, and managed objects must not
        ' be touched. components is Nothing when no container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always called, so the base form frees its handle even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
