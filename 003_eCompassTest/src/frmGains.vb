' Shows a set of compensation gains from pubExtCompensationData as four-decimal values and asks
' the user to answer Yes, No or Cancel. Load sets this form's bit in the shared pubForms flags,
' fills the labels through GetFormData and then shows or hides the Z-related rows; FormClosed
' clears the bit again. GetFormData divides each raw gain by 16384, and uses calGainWithinLimits
' to print any gain outside pubExtGainThreshold in bold. The three buttons set DialogResult before
' closing, so code that shows this form can read the answer. Clicking any label calls
' mdiMain.SetMessage(False, "") and gives focus back to the form.
Option Strict On


Public Class frmGains

#Region " Private Methods "

    ' Purpose:  Get data that is current in the application and display
    '           the applicable data on this form.
    '--------------------------------------------------------------------------
    Public Sub GetFormData()

        ' Each raw gain is a fixed-point number where 16384 stands for 1.0. In VB the "/" operator
        ' returns a Double, so the fraction is kept: raw 16384 gives "1.0000", 8192 gives "0.5000"
        ' and -4096 gives "-0.2500".
        lblXGain.Text = Microsoft.VisualBasic.Format(pubExtCompensationData.UsrXGain / 16384, "0.0000")
        lblYxGain.Text = Microsoft.VisualBasic.Format(pubExtCompensationData.UsrYXGain / 16384, "0.0000")

        lblXyGain.Text = Microsoft.VisualBasic.Format(pubExtCompensationData.UsrXYGain / 16384, "0.0000")
        lblYGain.Text = Microsoft.VisualBasic.Format(pubExtCompensationData.UsrYGain / 16384, "0.0000")

        ' The five gains that involve Z are written only when pubExternal2D equals CALEXTERNAL_3D.
        ' Otherwise these labels keep whatever text they already had.
        If pubExternal2D = CALEXTERNAL_3D Then
            lblXzGain.Text = Microsoft.VisualBasic.Format(pubExtCompensationData.UsrXZGain / 16384, "0.0000")
            lblYzGain.Text = Microsoft.VisualBasic.Format(pubExtCompensationData.UsrYZGain / 16384, "0.0000")

            lblZxGain.Text = Microsoft.VisualBasic.Format(pubExtCompensationData.UsrZXGain / 16384, "0.0000")
            lblZyGain.Text = Microsoft.VisualBasic.Format(pubExtCompensationData.UsrZYGain / 16384, "0.0000")
            lblZGain.Text = Microsoft.VisualBasic.Format(pubExtCompensationData.UsrZGain / 16384, "0.0000")
        End If


        ' The diagonal gains (X, Y, Z) are checked against an expected value of 1, and the cross
        ' gains against 0, with pubExtGainThreshold as the limit. A gain that calGainWithinLimits
        ' rejects is shown in bold. Both branches set the font, so calling GetFormData again puts
        ' a label that was bold back to regular once its gain is back within limits.
        If Not calGainWithinLimits(pubExtCompensationData.UsrXGain, 1, pubExtGainThreshold) Then
            lblXGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Else
            lblXGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        End If
        ' This is a cross gain, so its expected value is 0, not 1.
        If Not calGainWithinLimits(pubExtCompensationData.UsrYXGain, 0, pubExtGainThreshold) Then
            lblYxGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Else
            lblYxGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        End If

        If Not calGainWithinLimits(pubExtCompensationData.UsrXYGain, 0, pubExtGainThreshold) Then
            lblXyGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Else
            lblXyGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        End If
        ' Y is a diagonal gain, so, like X, it is checked against 1.
        If Not calGainWithinLimits(pubExtCompensationData.UsrYGain, 1, pubExtGainThreshold) Then
            lblYGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Else
            lblYGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        End If

        ' This uses the same 3D test as the text block above. Without it, in 2D the hidden Z
        ' labels would have their fonts changed based on gains that are not shown.
        If pubExternal2D = CALEXTERNAL_3D Then
            If Not calGainWithinLimits(pubExtCompensationData.UsrXZGain, 0, pubExtGainThreshold) Then
                lblXzGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                lblXzGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If
            If Not calGainWithinLimits(pubExtCompensationData.UsrYZGain, 0, pubExtGainThreshold) Then
                lblYzGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                lblYzGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If

            If Not calGainWithinLimits(pubExtCompensationData.UsrZXGain, 0, pubExtGainThreshold) Then
                lblZxGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                lblZxGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If
            If Not calGainWithinLimits(pubExtCompensationData.UsrZYGain, 0, pubExtGainThreshold) Then
                lblZyGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                lblZyGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If
            ' Z is the only diagonal gain in this block, so it is the only one checked against 1.
            If Not calGainWithinLimits(pubExtCompensationData.UsrZGain, 1, pubExtGainThreshold) Then
                lblZGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Else
                lblZGain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If
        End If

    End Sub
#End Region

#Region " Form Events "

    Private Sub frmGains_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' "And Not" clears only the FORM_GAINS bit and leaves the flags of other forms in pubForms
        ' unchanged. This undoes the Or in Load, so other code can tell that this form is no
        ' longer open.
        pubForms = pubForms And Not FORM_GAINS

    End Sub

    ''' <summary>
    ''' The order matters: the flag is set first, then the labels are filled, then the Z rows are
    ''' shown or hidden. GetFormData reads pubExternal2D itself, so it does not depend on the
    ''' visibility set after it.
    ''' </summary>
    Private Sub frmGains_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Prevent flicker with double buffering and all painting inside the WM_PAINT
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or _
                    ControlStyles.OptimizedDoubleBuffer, True)

        ' Get the form icon
        Me.Icon = frmSplash.Icon

        ' Set the forms loaded flag
        pubForms = pubForms Or FORM_GAINS

        ' Populate the controls
        GetFormData()

        ' Set Z visible or invisible depending on whether the system in 2D or 3D
        lblLabelXzGain.Visible = Not CBool(pubExternal2D)
        ' CBool turns any nonzero pubExternal2D into True, so the Z caption labels are visible
        ' only when pubExternal2D is zero.
        lblLabelYzGain.Visible = Not CBool(pubExternal2D)
        lblLabelZxGain.Visible = Not CBool(pubExternal2D)
        lblLabelZyGain.Visible = Not CBool(pubExternal2D)
        lblLabelZGain.Visible = Not CBool(pubExternal2D)

        ' The Z value labels follow the same rule as their captions, so each caption and its value
        ' are shown or hidden together.
        lblXzGain.Visible = Not CBool(pubExternal2D)
        lblYzGain.Visible = Not CBool(pubExternal2D)
        lblZxGain.Visible = Not CBool(pubExternal2D)
        lblZyGain.Visible = Not CBool(pubExternal2D)
        lblZGain.Visible = Not CBool(pubExternal2D)

        ' Change cursor 
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' User clicked cancel abort the write
        DialogResult = Windows.Forms.DialogResult.Cancel
        ' If the form is shown modally, setting DialogResult already ends the dialog. Calling
        ' Close also closes it when it is shown without ShowDialog, where setting DialogResult
        ' alone does not close a form.
        Me.Close()

    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click

        ' The question asks "Are you sure?" and the user said no, abort write.
        DialogResult = Windows.Forms.DialogResult.No
        ' The No result is set before Close, so whoever shows the form can tell No apart from
        ' Cancel after it closes.
        Me.Close()

    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click

        ' The question asks "Are you sure?" and the user said yes, do the write.
        DialogResult = Windows.Forms.DialogResult.Yes
        ' Yes is the only result that these comments tie to the write going ahead. Callers have to
        ' check for Yes itself, not just for any result that is not Cancel.
        Me.Close()

    End Sub

    Private Sub lblHeading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblHeading.Click

        ' This is the same two-step response used by every label on the form: call
        ' mdiMain.SetMessage with False and an empty string, then move focus back to this form.
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelXGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelXGain.Click

        ' The caption labels handle clicks the same way as the heading. A change to one of these
        ' handlers should be made to all of them, or labels will start behaving differently.
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelXyGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelXyGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelXzGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelXzGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelYGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelYGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelYxGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelYxGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelYzGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelYzGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelZGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelZGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelZxGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelZxGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblLabelZyGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLabelZyGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMessage.Click

        ' The message and question labels share this handler body, so clicking any text on the
        ' form gives the same result.
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblQuestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblQuestion.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblXGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblXGain.Click

        ' The value labels use this pattern too, so clicking a bold, out-of-limit gain gives no
        ' extra feedback.
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblXyGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblXyGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblXzGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblXzGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblYGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblYGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblYxGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblYxGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblYzGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblYzGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblZGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblZxGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZxGain.Click

        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

    Private Sub lblZyGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblZyGain.Click

        ' This is the last of the identical label handlers. Any new label added to the form needs
        ' its own handler like this one to behave the same way when clicked.
        mdiMain.SetMessage(False, "")
        Me.Focus()

    End Sub

#End Region

End Class
