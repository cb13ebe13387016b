Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Printing
Imports System.Management
Imports System.Threading
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declares the main flyer window's controls, report objects and working state, builds the
    ''' controls through InitializeComponent in the constructor, and frees the component container
    ''' when the form is disposed. The layout, background and border galleries each pair a category
    ''' list with a list view and an image list. A property grid and combo box edit the selected
    ''' element, and a report viewer with several report instances renders the preview. Native
    ''' declarations supply GDI blitting, window messaging, mouse-capture release and shell
    ''' execution. Two worker threads and a synchronizing invoker are held as fields so background
    ''' work can hand results back to the UI thread.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, because during
        ' finalization disposing is False and they may already be gone. The Nothing test covers a
        ' form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always releases its window handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' Holds non-control components, and everything added to it is disposed with the form in
    ''' Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnCloseWindow As System.Windows.Forms.Button
    Friend WithEvents btnMinimize As System.Windows.Forms.Button
    Friend WithEvents grpLayout As System.Windows.Forms.GroupBox
    Friend WithEvents lblFormTitle As System.Windows.Forms.Label
    Friend WithEvents lblSelectLayout As System.Windows.Forms.Label
    Friend WithEvents lblSelectBackground As System.Windows.Forms.Label
    Friend WithEvents lblEnterData As System.Windows.Forms.Label
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents picBottom As System.Windows.Forms.PictureBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grpBackground As System.Windows.Forms.GroupBox
    Friend WithEvents grpData As System.Windows.Forms.GroupBox
    Friend WithEvents grpPreview As System.Windows.Forms.GroupBox
    Friend WithEvents lvLayouts As System.Windows.Forms.ListView
    Friend WithEvents ilLayouts As System.Windows.Forms.ImageList
    Friend WithEvents lblCatCaption As System.Windows.Forms.Label
    Friend WithEvents lstLayoutCategory As System.Windows.Forms.ListBox
    Friend WithEvents PicBackground As System.Windows.Forms.PictureBox
    Friend WithEvents PicBorder As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabBackgrounds As System.Windows.Forms.TabPage
    Friend WithEvents TabBorders As System.Windows.Forms.TabPage
    Friend WithEvents lstBackgroundCategory As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvBackgrounds As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ilBackgrounds As System.Windows.Forms.ImageList
    Friend WithEvents ilBorders As System.Windows.Forms.ImageList
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lvBorders As System.Windows.Forms.ListView
    Friend WithEvents lstBorderCategory As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PropertyGrd As System.Windows.Forms.PropertyGrid
    Friend WithEvents CmbProperties As System.Windows.Forms.ComboBox
    Friend WithEvents PicEnterData As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnAddtext As System.Windows.Forms.Button
    Friend WithEvents btnImage As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents SlideAngle As System.Windows.Forms.TrackBar
    Friend WithEvents cMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuSendToBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBringToFront As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' The session control holds the mail logon that the messages control composes and sends
    ''' through, so a session must be signed on before messages can be sent.
    ''' </summary>
    Friend WithEvents MAPIMessages1 As AxMSMAPI.AxMAPIMessages
    Friend WithEvents MAPISession1 As AxMSMAPI.AxMAPISession
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    ''' <summary>
    ''' Five instances of the portrait report type and two of the landscape type, each a separate
    ''' report object with its own state.
    ''' </summary>
    Friend WithEvents rptCurrentFlyer1 As rptPortrait
    Friend WithEvents rptCurrentFlyer2 As rptPortrait
    Friend WithEvents rptCurrentFlyer3 As rptPortrait
    Friend WithEvents rptImage1 As rptLandscape
    Friend WithEvents rptCurrentFlyer4 As rptPortrait
    Friend WithEvents rptImage2 As rptLandscape
    Friend WithEvents rptCurrentFlyer5 As rptPortrait
    Friend WithEvents lblCopyRight As System.Windows.Forms.Label
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PicBackImage As System.Windows.Forms.PictureBox
    Friend WithEvents btnShadding As System.Windows.Forms.Button
    Friend WithEvents btnBorder As System.Windows.Forms.Button

    ''' <summary>
    ''' Copies a pixel block from one device context to another, combining source and destination by
    ''' the raster operation in dwRop, such as the constants below.
    ''' </summary>
    Private Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
    Private Declare Function SendMessage Lib "User32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByRef lParam As Long) As Integer
    ''' <summary>
    ''' Raster operations for BitBlt: SRCCOPY copies the source, SRCAND ANDs source with
    ''' destination, and MERGEPAINT ORs the inverted source into the destination; the AND and merge
    ''' pair is the usual way to mask a picture over a background.
    ''' </summary>
    Private Const MERGEPAINT = &HBB0226
    Private Const SRCAND = &H8800C6
    Private Const SRCCOPY = &HCC0020
    ''' <summary>
    ''' Signals a left-button press in the non-client area; sent with HTCAPTION as the hit-test
    ''' code, it makes Windows treat the press as one on the title bar and start a window drag.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Short = &HA1S
    Private Const HTCAPTION As Short = 2S
    ''' <summary>
    ''' Opens a file, folder or address with the program the shell associates with it, and nShowCmd
    ''' gives the window's show state.
    ''' </summary>
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" _
         (ByVal hWnd As IntPtr, _
         ByVal lpOperation As String, _
         ByVal lpFile As String, _
         ByVal lpParameters As String, _
         ByVal lpDirectory As String, _
         ByVal nShowCmd As Integer) As IntPtr
    ''' <summary>
    ''' Ends mouse capture by this thread's window so that a following system drag can take over the
    ''' mouse.
    ''' </summary>
    Private Declare Sub ReleaseCapture Lib "User32" ()
    Private currentGroup As String
    ''' <summary>
    ''' Stored dimensions of the chosen background and border pictures.
    ''' </summary>
    Private heightback As Long
    Private Widthback As Long
    Private heightborder As Long
    Private widthborder As Long
    Private LayoutHeight As Integer
    Public imgCount As Integer
    Public imgShadCount As Integer
    Private propertyNames() As String
    ''' <summary>
    ''' Created with no connection string, so one must be assigned before the connection is opened.
    ''' </summary>
    Private conn As New System.Data.OleDb.OleDbConnection()
    Private strCommand As String
    ''' <summary>
    ''' Works like BitBlt but scales the source rectangle to the destination size and skips every
    ''' pixel of colour crTransparent.
    ''' </summary>
    Private Declare Function TransparentBlt Lib "msimg32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal crTransparent As Integer) As Boolean
#Region " Flyer Variables "
    Private _mouseDown As Boolean = False
    Private lblCount As Integer = 0
    Private picCount As Integer = 0
    Private pSelectedImage As Image
    Private m_OrigImage As Image
    Private cSelectedControl As String
    Public layoutpath As String
    Private Currectbg As Image
    Private SelectedImageLocation As String
    Private xDIFF As Long
    Private yDIFF As Long
    Private varXAngDiff As Long
    Private varYAngDiff As Long
    Private varXSize As Long
    Private varYSize As Long
    Private varRotate As Boolean
    Private mousepos As Integer
    Public lSequenceNo As Long  'For Database Retrieval
    ''' <summary>
    ''' A Visual Basic Collection, whose items are numbered from 1 rather than 0.
    ''' </summary>
    Private strControlNames As New Collection
    Private lIndexCount As Long
    Private lCurrentIndex As Long
    Private EditedLabel As System.Windows.Forms.Label
    Public CurrentSelectedControl As System.Windows.Forms.Control
    Public ShadSelectedControl As System.Windows.Forms.Control
    ''' <summary>
    ''' Dim at class level makes these Private fields.
    ''' </summary>
    Dim bImageRotate As Boolean
    Dim bTextRotate As Boolean
    Private bFilllist As Boolean
    Private bdblClick As Boolean
    Private bLoadingProcess As Boolean
    Private controlTOP As Long
    Private ControlLeft As Long
    Public TextBorderWidth As Integer
    Private KeyReader As IO.StreamReader
    ''' <summary>
    ''' A Thread object can be started only once, so each run of background work needs a new
    ''' instance assigned here.
    ''' </summary>
    Public FillThreadback As Thread
    Public FillThreadbord As Thread
    ''' <summary>
    ''' ISynchronizeInvoke lets a worker thread run a delegate on the thread that owns the target,
    ''' which is needed because Windows Forms controls may only be touched from the thread that
    ''' created them.
    ''' </summary>
    Public varInvocke As System.ComponentModel.ISynchronizeInvoke
    Dim strReg As String
#End Region
End Class
