' Declares the state of a Windows Forms search window: WithEvents fields for its labels, combo
' boxes, panels, buttons, menu items, context menus and timers, plus private fields that hold
' sizes, positions, the current tab and provider groups. Option Explicit On makes every name used
' in the class need a declaration, so a misspelt field is a compile error rather than a new Object
' variable. A private SendMessage import from user32.dll lets the form send raw Win32 messages
' such as EM_GETFIRSTVISIBLELINE to a control's window handle. Constants fix two tab-box offsets
' and three control names.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Threading
Imports System.Resources
Imports System.Windows.Forms.Control
Imports System.ComponentModel
Imports System.String
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field lets methods with a Handles clause on it receive its events; assigning
    ''' a different object to the field moves those handlers to the new object, and setting it to
    ''' Nothing detaches them. Friend makes every one of these controls reachable from any code in
    ''' the same assembly.
    ''' </summary>
    Friend WithEvents lblSearching As System.Windows.Forms.Label
    Friend WithEvents pnlFindButtonSimple As System.Windows.Forms.Panel
    Friend WithEvents btnFindSimple As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblQuickListSimple As System.Windows.Forms.Label
    Friend WithEvents cboSearchFor As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuickList As System.Windows.Forms.ComboBox
    Friend WithEvents lblBorderSimple As System.Windows.Forms.Label
    Friend WithEvents tsmSearchMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowSimple As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowAdvanced As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearchForms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSearchAdvanced As System.Windows.Forms.Panel
    Friend WithEvents lblSearchSimpleBorder As System.Windows.Forms.Label
    Friend WithEvents pnlFindButtonAdvanced As System.Windows.Forms.Panel
    Friend WithEvents btnFindAdvanced As System.Windows.Forms.Button
    Friend WithEvents pnlSearchForm As System.Windows.Forms.Panel
    Friend WithEvents pnlFindButtonForm As System.Windows.Forms.Panel
    Friend WithEvents btnFindForm As System.Windows.Forms.Button
    Friend WithEvents lblSearchFormBorder As System.Windows.Forms.Label
    Friend WithEvents cboNotWords As System.Windows.Forms.ComboBox
    Friend WithEvents cboAnyWords As System.Windows.Forms.ComboBox
    Friend WithEvents cboExactPhrase As System.Windows.Forms.ComboBox
    Friend WithEvents cboAllWords As System.Windows.Forms.ComboBox
    Friend WithEvents lblExactPhrase As System.Windows.Forms.Label
    Friend WithEvents lblAnyWords As System.Windows.Forms.Label
    Friend WithEvents lblNotWords As System.Windows.Forms.Label
    Friend WithEvents lblAllWords As System.Windows.Forms.Label
    Friend WithEvents cboLinksTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblDomain As System.Windows.Forms.Label
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents cboDomain As System.Windows.Forms.ComboBox
    Friend WithEvents lblLinksTo As System.Windows.Forms.Label
    Friend WithEvents cboContent As System.Windows.Forms.ComboBox
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents cboAge As System.Windows.Forms.ComboBox
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Friend WithEvents cboRegion As System.Windows.Forms.ComboBox
    Friend WithEvents lblRegion As System.Windows.Forms.Label
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents lblContent As System.Windows.Forms.Label
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread through the message loop, so Tick
    ''' handlers for this timer, tmrTimeOut, tmrAutoComplete and tmrLinkLaunch can touch controls
    ''' directly, but a long handler freezes the window and Tick is delayed while the thread is
    ''' busy.
    ''' </summary>
    Friend WithEvents tmrGroup As System.Windows.Forms.Timer
    Friend WithEvents tsmToolbarMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblQuickListAdv As System.Windows.Forms.Label
    Friend WithEvents tsmSaveSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmDefaultBrowseFlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDefaultBrowseUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpenLinkFlockE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpenLinkUserE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpenLinkFlockB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpenLinkUserB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsTargets As System.Windows.Forms.ContextMenuStrip

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboHybridCategories As System.Windows.Forms.ComboBox
    Friend WithEvents tsmShowHybrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboHybridGroups As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tmrTimeOut As System.Windows.Forms.Timer
    Friend WithEvents cmsHybridMeta As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmGroupMembersH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEditGroupH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNewGroupH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteGroupH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsHybridWeb As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmGroupMembersW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEditGroupW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNewGroupW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteGroupW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrAutoComplete As System.Windows.Forms.Timer
    Friend WithEvents tsmSetPageSizes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrLinkLaunch As System.Windows.Forms.Timer
    Friend WithEvents tsmExportResultsE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintResultsE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintSelectedResultsM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPreviewSelectedResultsM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintCurrentTabE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintSelectedResultsE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintSelectedTextE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExportCurrentTabE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExportSelectedResultsE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSendSelectedLinkE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSendSelectedTextE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExportCurrentTabM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExportSelectedResultsM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintPreviewResults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPreviewCurrentTabE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPreviewSelectedResultsE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPreviewSelectedTextE As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFetchText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRegisterSelvaDor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmVisitSelvaDorSoftware As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopyE As System.Windows.Forms.ToolStripMenuItem

#Region "Form Level Variables"

    ''' <summary>
    ''' These fields are per instance and start at their defaults until assigned: Strings as Nothing
    ''' rather than an empty string, Booleans as False and numbers as 0, so code that reads them
    ''' first must allow for those values.
    ''' </summary>
    Private MenuTab As String
    Private CurrentGroupMain As ProviderGroup
    Private GroupBeforeFetch As ProviderGroup
    Private bSizingSideList As Boolean
    Private FavSource As FavSources
    Private LinkY As Integer
    ''' <summary>
    ''' Int16 holds only -32768 to 32767; under Visual Basic's default overflow checking, assigning
    ''' an Integer such as 40000 raises OverflowException instead of wrapping.
    ''' </summary>
    Private LastWidth As Int16
    Private LastHeight As Int16
    Private LastLeft As Int16
    Private LastTop As Int16
    Private MenuCombo As ComboBox
    Private bSiteChecking As Boolean
    Private bSitePassed As Boolean
    Private TestedURL As String
    Private PrintText As String

    ''' <summary>
    ''' 206 is 0xCE, the Win32 edit-control message for the first visible line; sent through
    ''' SendMessage with wParam 0 and lParam IntPtr.Zero, a multi-line control returns the
    ''' zero-based index of its topmost visible line, and a single-line control returns the index of
    ''' its first visible character.
    ''' </summary>
    Private Const EM_GETFIRSTVISIBLELINE As Integer = 206 'Get first visible line

    ' The Private SendMessage declaration in the declarations section
    <System.Runtime.InteropServices.DllImport("user32.dll", _
      EntryPoint:="SendMessage")> _
    Private Shared Function SendMessage( _
      ByVal hWnd As IntPtr, _
      ByVal msg As Integer, _
      ByVal wParam As Integer, _
      ByVal lParam As IntPtr) _
      As Integer
    End Function

    ''' <summary>
    ''' Being Int16, the value widens to Integer when subtracted from a TabControl width, so a width
    ''' of 500 puts the close button's right edge at 500 - 26 = 474.
    ''' </summary>
    Private Const TabCloseBoxOfs As Int16 = 26 'space from right edge of TabControl to right edge of Close Button
    Private Const TabAcceptBoxOfs As Int16 = 48
    ''' <summary>
    ''' Const members are implicitly Shared and fixed at compile time, so these three names are the
    ''' same for every form instance and cannot change at run time; under the default Option Compare
    ''' Binary, "list" does not equal ListName.
    ''' </summary>
    Private Const ListName As String = "List"
    Private Const ScrollLeftName As String = "ScrollLeft"
    Private Const ScrollRightName As String = "ScrollRight"

    ''' <summary>
    ''' ActiveTab is Public, so any code holding a reference to the form can read or overwrite it
    ''' without going through the form's own methods; it starts as Nothing.
    ''' </summary>
    Public ActiveTab As String
    Private TipTab As Tab
    ''' <summary>
    ''' Short is the same type as Int16, with the same -32768 to 32767 range, and starts at 0 until
    ''' assigned.
    ''' </summary>
    Private TabScrollDir As Short
    Private CurrentTab As Tab

#End Region 'Form Level Variables

End Class
