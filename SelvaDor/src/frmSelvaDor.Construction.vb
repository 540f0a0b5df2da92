Imports ParseLib
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports Infralution.Licensing
Imports Microsoft.Win32
Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

    Public CurrentResult As Result = New Result() 'used in Player Popup, not currently used
    Dim bWasMaxed As Boolean = False 'used to determine if Result form was maximized so as to know how to position itself
    Dim bWebFindShowing As Boolean = False 'used to determine if WebFind mode is enabled or not
    Dim CurrentLine As Integer = 0 'maintains the current line that the Result form is displaying
    Dim AllProvidersCaret As Integer = 0 'maintains the position of the scrollcaret in the Providers list
    Dim AllProvidersTop As Integer = 0 'maintains the position of the scrollcaret in the Providers list
    Dim LastSideWidth As Short = 0 'used with the maximize button to change window size width but not height

    Dim CurrentResults As New Collection 'not currently used
    Dim PrintFont As New Font("Arial", 10) 'not currently used
    Dim MinTabWidth As Short = 140 'maintains the minimum tab size
    Dim MaxTabWidth As Short = 300 'maintains the maximum tab size
    Dim FirstTab As Short = 1 'maintains the order that the tabs should be displayed in if allowing reordering
    Dim LastTab As Short = 1 'maintains the order that the tabs should be displayed in if allowing reordering
    Dim iUniqueID As Short = 0 'used with the result pages

    Dim InnerTabs As New Collection 'maintains the result page collection
    Dim OuterTabs As New Collection 'maintains the list of providers
    Dim AllTabs As New Collection 'maintains both the result pages and the list of providers

    ''' <summary>
    ''' Field initializers above have already run by the time InitializeComponent builds the
    ''' designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False on the finalizer path, so the container is only disposed on an
            ' explicit Dispose call; components may be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form disposal still runs even if disposing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
