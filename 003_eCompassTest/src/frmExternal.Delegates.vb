' Partial form class with a container type pairing a ZedGraph point list with an integer start
' index, two delegate signatures, and UI event handlers. Clicks on the form's frames, option
' buttons, graphs and labels clear the main window's status message and return focus to the form.
' The switch button shows a modal dialog and, if onboard calibration is then selected, opens the
' onboard form in this form's place and closes this one.
Option Strict On


Partial Public Class frmExternal
    Inherits Form

    ''' <summary>
    ''' Holds a ZedGraph point list together with the integer index stored alongside it.
    ''' </summary>
    Public Structure LineType
        Dim TheLine As ZedGraph.PointPairList
        Dim StartIndex As Integer
    End Structure

    Public Delegate Sub ProgressDelegate(ByVal iPort As Short)  ' This delegate enables asynchronous calls for setting
    ' text in a textbox control.
    Public Delegate Sub ResultsDelegate(ByVal iPort As Short)

#Region "Status Messages"

    ''' <summary>
    ''' Each handler in this region, and the two label handlers below, passes False and an empty
    ''' string to mdiMain.SetMessage, then calls Me.Focus so focus does not stay on the clicked
    ''' control.
    ''' </summary>
    Private Sub panModeFrame_Click(sender As Object, e As EventArgs) Handles panModeFrame.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub panResultsFrame_Click(sender As Object, e As EventArgs) Handles panResultsFrame.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub panStatusFrame_Click(sender As Object, e As EventArgs) Handles panStatusFrame.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub optColContinuousAngle_Click(sender As Object, e As EventArgs) Handles optColContinuousAngle.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub optColContinuousTime_Click(sender As Object, e As EventArgs) Handles optColContinuousTime.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub optColMultiStep_Click(sender As Object, e As EventArgs) Handles optColMultiStep.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub optGeo2D_Click(sender As Object, e As EventArgs) Handles optGeo2D.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub optGeo2DFile_Click(sender As Object, e As EventArgs) Handles optGeo2DFile.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub optGeo2DVRef_Click(sender As Object, e As EventArgs) Handles optGeo2DVRef.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub optGeo3D_Click(sender As Object, e As EventArgs) Handles optGeo3D.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub optGeo3DFile_Click(sender As Object, e As EventArgs) Handles optGeo3DFile.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub grph3DMagX_Click(sender As Object, e As EventArgs) Handles grph3DMagX.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub grph3DMagY_Click(sender As Object, e As EventArgs) Handles grph3DMagY.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

    Private Sub grph3DMagZ_Click(sender As Object, e As EventArgs) Handles grph3DMagZ.Click
        mdiMain.SetMessage(False, "")   ' clear status message
        Me.Focus()
    End Sub

#End Region

    Private Sub btnSwitch_Click(sender As Object, e As EventArgs) Handles btnSwitch.Click
        mdiMain.SetMessage(False, "")
        ' ShowDialog blocks until frmSwitch closes, so the flag tested next reflects whatever was
        ' chosen in that dialog.
        frmSwitch.ShowDialog()      ' get defaults
        ' If the flag is False, nothing else happens and this form stays open.
        If (pubUnits.OnboardCalibration) Then
            Cursor.Current = Cursors.WaitCursor
            frmOnboard.MdiParent = mdiMain
            frmOnboard.Show()
            ' Restoring a minimized form to Normal first means the size and location copy below
            ' also applies to it.
            If frmOnboard.WindowState = FormWindowState.Minimized Then frmOnboard.WindowState = FormWindowState.Normal
            If frmOnboard.WindowState <> FormWindowState.Maximized Then
                ' Minimized is an externally maximized window.  For internally maximized maintain size
                frmOnboard.Size = Me.Size
                frmOnboard.Location = Me.Location
            End If
            ' Closing only after frmOnboard is shown and placed means the replacement is already
            ' visible when this form goes away.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The Shown event fires only the first time the form is displayed, so this refresh runs once
    ''' per form instance.
    ''' </summary>
    Private Sub frmExternal_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        NetResize.Refresh()
    End Sub

    Private Sub lblOldEllipse_Click(sender As Object, e As EventArgs) Handles lblOldEllipse.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub lblOldEllipsePercent_Click(sender As Object, e As EventArgs) Handles lblOldEllipsePercent.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

End Class
