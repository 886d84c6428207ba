Partial Public Class frmBIN
    Inherits System.Windows.Forms.Form

    ''''''''''''''''''''
    ' RestoreForm
    ' Restores the size of the form to its original size
    Public Sub RestoreForm()
        Me.Width = ORIGINAL_WIDTH
        Me.Height = ORIGINAL_HEIGHT
        ' This centres on ORIGINAL_WIDTH rather than the current width, so the result does not
        ' depend on the line above. A client width of 1000 and a width of 600 gives 200. Integer
        ' division drops any odd pixel.
        Me.Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        ' The vertical space excludes the menu strip, tool strip and status panel heights. For
        ' example, a client height of 800 with bars of 24, 25 and 22 and a form height of 400
        ' gives (800 - 24 - 25 - 22 - 400) \ 2 = 164. The result goes negative when the form is
        ' taller than the space left.
        Me.Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - _
            mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2
    End Sub '' RestoreForm


    '''''''''''''''
    ' HandleCheckboxes
    ' Manages the checkboxes use to show/not show information sections
    Public Sub HandleCheckboxes(ByVal Enable As Boolean)
        ' All six section checkboxes take the same Enabled state. Their Checked state is left as
        ' it is, so each section keeps its shown or hidden setting.
        Me.chkRawTilt.Enabled = Enable
        Me.chkRawMag.Enabled = Enable
        Me.chkRawGyro.Enabled = Enable
        Me.chkNormTilt.Enabled = Enable
        Me.chkNormMag.Enabled = Enable
        Me.chkAngle.Enabled = Enable
    End Sub '' HandleCheckboxes


    ''''''''''''''''''
    ' EVENT frmBIN_Activated
    ' This event is triggered by VB when the form becomes the active window
    Private Sub frmBIN_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Set the checkbox to checked in the MDI Main Menu window
        If IsNothing(pubMnuItem_BIN) = False Then
            ' Activated fires every time the form regains focus, so the menu tick is set again
            ' each time. The Nothing check skips this when no menu item has been assigned.
            pubMnuItem_BIN.Checked = True
        End If
    End Sub '' EVENT frmBIN_Activated

End Class
