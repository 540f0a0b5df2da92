' Error dialog that can be dragged by its header and dismissed with Escape, the close label or
' Cancel. Dismissing only hides it, which keeps the instance alive for reuse.
Imports System.Windows.Forms

Public Class frmError

    Dim bMoving As Boolean = False
    ''' <summary>
    ''' Screen cursor position and form position captured when a drag starts; the header panel and
    ''' the header label share this state, so a drag can start on either.
    ''' </summary>
    Dim xSstart, yStart As Short
    Dim LeftStart, TopStart As Short

    Private Sub frmError_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Hide()
        End If
    End Sub

#Region "Move Header Code"

    Private Sub pnlHeader_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlHeader.MouseDown

        xSstart = MousePosition.X
        yStart = MousePosition.Y
        LeftStart = Left
        TopStart = Top
        bMoving = True

    End Sub

    Private Sub pnlHeader_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlHeader.MouseUp
        bMoving = False
    End Sub

    Private Sub pnlHeader_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlHeader.MouseMove

        If bMoving Then
            ' Moves the form by the cursor's offset since mouse-down: starting at X 500 with Left
            ' 100, a cursor at 530 gives Left 100 - (500 - 530) = 130.
            Left = LeftStart - (xSstart - MousePosition.X)
            Top = TopStart - (yStart - MousePosition.Y)
        End If
    End Sub

    Private Sub lblHeader_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblHeader.MouseDown
        xSstart = MousePosition.X
        yStart = MousePosition.Y
        LeftStart = Left
        TopStart = Top
        bMoving = True
    End Sub

    Private Sub lblHeader_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblHeader.MouseMove

        If bMoving Then
            Left = LeftStart - (xSstart - MousePosition.X)
            Top = TopStart - (yStart - MousePosition.Y)
        End If

    End Sub

    Private Sub lblHeader_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblHeader.MouseUp
        bMoving = False

    End Sub
#End Region


    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        ' Hide rather than Close keeps the form undisposed, so the shared instance in Globals is
        ' reused instead of rebuilt.
        Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Hide()
    End Sub


End Class
