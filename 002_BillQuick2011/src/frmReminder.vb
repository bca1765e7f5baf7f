Imports FileSearch
Imports System.Data.OleDb
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Runtime.InteropServices
Imports System.Collections.Generic


Partial Public Class frmReminder
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Shared, so a single slot serves every frmReminder instance rather than one per form.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmReminder
    ''' <summary>
    ''' Shared flag that, like the slot above, keeps one value for all instances of the form.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Shared across all instances and starts False until something sets it.
    ''' </summary>
    Private Shared _NoAccess As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The wait cursor covers both designer setup and InitializeForm, so the user sees a busy
        ' pointer while the form builds itself before it is shown.
        Cursor.Current = Cursors.WaitCursor
        'Perform any initialization after InitializeComponent() is called.
        InitializeForm()
        Cursor.Current = Cursors.Default
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call; on the finalizer path the managed
        ' component list is left alone, because those objects may already be finalized.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths, so its window handle and controls are released
        ' whatever disposing is.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gridReminder As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ToolTipRem As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The toolbar manager places its toolbars in the four dock areas below, which surround the
    ''' fill panel that holds the grid.
    ''' </summary>
    Friend WithEvents TB As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmReminder_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents _frmReminder_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReminder_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReminder_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmReminder_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

#End Region

#Region "Constant and Type Declarations"

    ''' <summary>
    ''' Binary-type codes as Windows reports them; they are distinct small values and are compared
    ''' for equality, not combined.
    ''' </summary>
    Private Const SCS_32BIT_BINARY As Int32 = 0
    Private Const SCS_DOS_BINARY As Int32 = 1
    Private Const SCS_OS216_BINARY As Int32 = 5
    Private Const SCS_PIF_BINARY As Int32 = 3
    Private Const SCS_POSIX_BINARY As Int32 = 4
    Private Const SCS_WOW_BINARY As Int32 = 2
    ''' <summary>
    ''' Attribute values are single bits, so they are combined with Or and tested with And against
    ''' dwFileAttributes; the largest, &amp;H800, still fits in Int16.
    ''' </summary>
    Private Const FILE_ATTRIBUTE_ARCHIVE As Int16 = &H20S
    Private Const FILE_ATTRIBUTE_COMPRESSED As Int16 = &H800S
    Private Const FILE_ATTRIBUTE_DIRECTORY As Int16 = &H10S
    Private Const FILE_ATTRIBUTE_HIDDEN As Int16 = &H2S
    Private Const FILE_ATTRIBUTE_NORMAL As Int16 = &H80S
    Private Const FILE_ATTRIBUTE_READONLY As Int16 = &H1S
    Private Const FILE_ATTRIBUTE_SYSTEM As Int16 = &H4S
    Private Const FILE_ATTRIBUTE_TEMPORARY As Int16 = &H100S
    Private Const GENERIC_ALL As Int32 = &H10000000
    Private Const GENERIC_EXECUTE As Int32 = &H20000000
    ''' <summary>
    ''' The high bit is set, so as Int32 this reads as -2147483648, yet CreateFile receives the same
    ''' bit pattern it expects for read access.
    ''' </summary>
    Private Const GENERIC_READ As Int32 = &H80000000
    Private Const GENERIC_WRITE As Int32 = &H40000000
    ''' <summary>
    ''' With this disposition CreateFile opens the file only if it already exists and fails
    ''' otherwise, never creating one.
    ''' </summary>
    Private Const OPEN_EXISTING As Int16 = 3

    ' frmReminder.Events.vb declares these three structures too, and its copy is the one built:
    ' there FILETIME has its fields in the order Windows lays them out (low part first).
#If False Then
    Private Structure FILETIME
        Dim dwHighDateTime As Integer
        Dim dwLowDateTime As Integer
    End Structure

    Private Structure SYSTEMTIME
        Dim wYear As Short
        Dim wMonth As Short
        Dim wDayOfWeek As Short
        Dim wDay As Short
        Dim wHour As Short
        Dim wMinute As Short
        Dim wSecond As Short
        Dim wMilliseconds As Short
    End Structure

    ''' <summary>
    ''' GetFileInformationByHandle fills this record; the size is nFileSizeHigh times 2^32 plus
    ''' nFileSizeLow, so high 1 and low 0 give 4,294,967,296 bytes, and a low part above 2^31 shows
    ''' as negative in Integer and must be read as unsigned.
    ''' </summary>
    Private Structure BY_HANDLE_FILE_INFORMATION
        Dim dwFileAttributes As Integer
        Dim ftCreationTime As FILETIME
        Dim ftLastAccessTime As FILETIME
        Dim ftLastWriteTime As FILETIME
        Dim dwVolumeSerialNumber As Integer
        Dim nFileSizeHigh As Integer
        Dim nFileSizeLow As Integer
        Dim nNumberOfLinks As Integer
        Dim nFileIndexHigh As Integer
        Dim nFileIndexLow As Integer
    End Structure
#End If

    ''' <summary>
    ''' lpFormat is passed as 0, a null pointer, so the locale's default format is used; lpTimeStr
    ''' must be pre-filled to cchTime characters, and the return is the count written including the
    ''' terminator, or 0 on failure.
    ''' </summary>
    Private Declare Function GetTimeFormat Lib "kernel32" Alias "GetTimeFormatA" (ByVal Locale As Int32, ByVal dwFlags As Int32, ByRef lpTime As SYSTEMTIME, ByVal lpFormat As Int32, ByVal lpTimeStr As String, ByVal cchTime As Int32) As Int32
    Private Declare Function GetDateFormat Lib "kernel32" Alias "GetDateFormatA" (ByVal Locale As Int32, ByVal dwFlags As Int32, ByRef lpTime As SYSTEMTIME, ByVal lpFormat As Int32, ByVal lpTimeStr As String, ByVal cchTime As Int32) As Int32
    ''' <summary>
    ''' FILETIME counts 100-nanosecond intervals since 1601 UTC; the SYSTEMTIME produced is still
    ''' UTC, not local time.
    ''' </summary>
    Private Declare Function FileTimeToSystemTime Lib "kernel32" (ByRef lpFileTime As FILETIME, ByRef lpSystemTime As SYSTEMTIME) As Int32
    ''' <summary>
    ''' On failure this returns -1 rather than 0, so the result must be checked against -1 before
    ''' use.
    ''' </summary>
    Private Declare Function CreateFile Lib "kernel32" Alias "CreateFileA" (ByVal lpFileName As String, ByVal dwDesiredAccess As Int32, ByVal dwShareMode As Int32, ByVal lpSecurityAttributes As Int32, ByVal dwCreationDisposition As Int32, ByVal dwFlagsAndAttributes As Int32, ByVal hTemplateFile As Int32) As Int32
    Private Declare Function GetFileInformationByHandle Lib "kernel32" (ByVal hFile As Int32, ByRef lpFileInformation As BY_HANDLE_FILE_INFORMATION) As Int32
    ''' <summary>
    ''' Every handle that CreateFile returns must be passed here once it has been read, or the file
    ''' stays open.
    ''' </summary>
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Int32) As Int32

#End Region

#Region "Declare variables on the form"

  ' General Declarations
  Private f_dsCommon As New DataSet
  Private f_daCommon As New OleDbDataAdapter
  Private li_Counter As Integer
  Private f_dtReminderDetails As New DataTable       ' A table to hold all data that is on the form and also being used to save
  Private f_dtReminderSummary As New DataTable
  Private f_dsReminder As New DataSet

  Private fb_SkipEmployeeControl As Boolean = True
#End Region


End Class
