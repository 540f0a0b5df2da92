Option Explicit On
Imports System.ComponentModel
Imports System.Security.AccessControl
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMiniFind
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Try/Finally makes sure the base form is still disposed and its window handle released even
    ' if disposing a component throws.
    Try
      ' When disposing is False the call comes from the finalizer, where other managed objects may
      ' already be finalized, so the component list is only touched on an explicit Dispose. The
      ' Nothing check covers a form whose designer never created the container.
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      ' This runs last because the base class tears down the window and its child controls, and
      ' the components above may still refer to them.
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents tmrAutoComplete As System.Windows.Forms.Timer
  Friend WithEvents tsmSetPageSizes As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmRegisterSelvaDor As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmVisitSelvaDorSoftware As System.Windows.Forms.ToolStripMenuItem

  ''' <summary>
  ''' Field initialisers run before the constructor body, so this is already False before
  ''' InitializeComponent creates any control that could raise mouse events.
  ''' </summary>
  Dim bMoving As Boolean = False

  ''' <summary>
  ''' Short only holds -32768 to 32767. Without Option Strict, a pixel value from an Integer or
  ''' mouse event is narrowed implicitly, and a value outside that range throws OverflowException
  ''' rather than wrapping.
  ''' </summary>
  Dim xStart As Short 'Log the location of the mouse pointer when th mouse down event is triggered
  Dim yStart As Short 'Log the location of the mouse pointer when th mouse down event is triggered
  Dim LeftStart As Short 'Log the location of the property page when th mouse down event is triggered
  Dim TopStart As Short 'Log the location of the property page when th mouse down event is triggered

  ''' <summary>
  ''' These are Short as well, so the same range limit applies to any saved position restored
  ''' through them.
  ''' </summary>
  Dim LastLeft As Short 'Log the last position of the moved property page so we can restore if its in the saved spot
  Dim LastTop As Short 'Log the last position of the moved property page so we can restore if its in the saved spot


  Dim MenuCombo As ComboBox 'Temp to figure out which of the filter and adv search combos has the hot key letter pressed
  Dim SelectedSearchButton As ToolStripDropDownButton

  ''' <summary>
  ''' This stays Nothing until a group is assigned, so any use before then must check for Nothing.
  ''' </summary>
  Dim CurrentGroupMini As ProviderGroup
  ''' <summary>
  ''' This starts at 0, which is also a valid first index, so 0 cannot be used to mean that no group
  ''' is chosen.
  ''' </summary>
  Dim GroupIndex As Short
  ''' <summary>
  ''' This starts as Nothing, not an empty string, until something assigns it.
  ''' </summary>
  Dim GroupTarget As String

  ''' <summary>
  ''' InitializeComponent creates every control field above. Until it returns they are all Nothing,
  ''' so any setup that touches controls belongs after this call.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
  End Sub

End Class
