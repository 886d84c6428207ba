Public Class frmIMU

#Region "           Public Declarations"

    '----------------------------
    'Original Form Dimensions
    '----------------------------
    Public Const ORIGINAL_HEIGHT As Integer = 595
    Public Const ORIGINAL_WIDTH As Integer = 647

    Public FORM_CAPTION = "IMU Data"

    Public Sub RestoreForm()

        Width = ORIGINAL_WIDTH
        Height = ORIGINAL_HEIGHT

        ' The form is centred in the MDI client area less the menu, tool strip and status heights.
        ' For example, a client width of 1047 gives (1047 - 647) \ 2 = 200.
        Left = (mdiMain.ClientSize.Width - ORIGINAL_WIDTH) \ 2
        Top = (mdiMain.ClientSize.Height - mdiMain.MenuStrip.Height - mdiMain.ToolStrip.Height - mdiMain.panStatus.Height - ORIGINAL_HEIGHT) \ 2

    End Sub

    Public Sub LocalIMUDataHandler(ByVal iPort As Short)
        On Error Resume Next
        ShowIMU(pubCnmea.IMUintData, pubCnmea.IMUdblData, pubCnmea.GoodIMUpackets, pubCnmea.DroppedIMUbytes, pubCnmea.IMUcheckSumErrors, pubCnmea.MaxInputlength)
    End Sub

    Delegate Sub IMUDelegate(ByVal IntArray() As Integer, ByVal DblArray() As Double _
                           , ByVal GoodPackets As Integer, ByVal DroppedBytes As Integer _
                           , ByVal ChecksumErrors As Integer, ByVal MaxInputLength As Integer)

    Public Sub ShowIMU(ByVal IntArray() As Integer, ByVal DblArray() As Double _
                           , ByVal GoodPackets As Integer, ByVal DroppedBytes As Integer _
                           , ByVal ChecksumErrors As Integer, ByVal MaxInputLength As Integer)
        ' With On Error Resume Next, a short array or a failed conversion skips only the failing
        ' assignment, and the remaining labels still update.
        On Error Resume Next
        Dim dlg As IMUDelegate

        ' The data event can fire off the UI thread. BeginInvoke re-posts this same call to the
        ' form's thread with the same arguments and does not wait for it to run.
        If Me.InvokeRequired Then
            dlg = New IMUDelegate(AddressOf ShowIMU)
            Me.BeginInvoke(dlg, New Object() {IntArray, DblArray, GoodPackets, DroppedBytes, ChecksumErrors, MaxInputLength})
        Else
            '---------------------------
            ' Get int values from the compass
            '---------------------------

            lblIntAccelX.Text = CStr(IntArray(4))
            lblIntAccelY.Text = CStr(IntArray(5))
            lblIntAccelZ.Text = CStr(IntArray(6))
            lblIntMagX.Text = CStr(IntArray(7))
            lblIntMagY.Text = CStr(IntArray(8))
            lblIntMagZ.Text = CStr(IntArray(9))
            lblIntGyroX.Text = CStr(IntArray(10))
            lblIntGyroY.Text = CStr(IntArray(11))
            lblIntGyroZ.Text = CStr(IntArray(12))
            lblIntTemp.Text = CStr(IntArray(13))
            ' Slots 4 to 13 carry accel, mag and gyro X/Y/Z and then temperature. Slot 3 is the
            ' packet count and slot 14 the checksum, so IntArray needs at least 15 entries.
            lblPacketCount.Text = CStr(IntArray(3))
            lblChecksum.Text = CStr(IntArray(14))
            lblMaxInputLength.Text = CStr(MaxInputLength)

            '-------------------------------
            ' Get dbl values from the compass
            '-------------------------------

            lblDblAccelX.Text = Format(DblArray(4), "0.000#")
            ' "0.000#" shows three or four decimals, so 1.5 shows as "1.500" and 1.23456 as
            ' "1.2346". Mag uses a fixed four, gyro two to four, and temperature one to four.
            lblDblAccelY.Text = Format(DblArray(5), "0.000#")
            lblDblAccelZ.Text = Format(DblArray(6), "0.000#")
            lblDblMagX.Text = Format(DblArray(7), "0.0000")
            lblDblMagY.Text = Format(DblArray(8), "0.0000")
            lblDblMagZ.Text = Format(DblArray(9), "0.0000")
            lblDblGyroX.Text = Format(DblArray(10), "0.00##")
            lblDblGyroY.Text = Format(DblArray(11), "0.00##")
            lblDblGyroZ.Text = Format(DblArray(12), "0.00##")
            lblDblTemp.Text = Format(DblArray(13), "0.0###")

            lblGoodPackets.Text = CStr(GoodPackets)
            lblDroppedBytes.Text = CStr(DroppedBytes)
            lblChecksumErrors.Text = CStr(ChecksumErrors)

        End If
        ' This runs after either branch, so messages are pumped on the raising thread too.
        Application.DoEvents()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
        Call TheCancelButton() ' close the form
    End Sub

    Public Sub TheCancelButton()
        Me.Close()
    End Sub

    Private Sub frmIMU_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Not IsNothing(pubMnuItem_IMU) Then pubMnuItem_IMU.Checked = True
    End Sub

    Private Sub frmIMU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        mdiMain.SetMessage(False, "")
        Me.Focus()
    End Sub

    Private Sub frmIMU_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        pubMnuItem_IMU.Checked = False
    End Sub

    Private Sub frmIMU_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'if user selects the close button, window menu close, or alt-F4
        pubCancel = True
        RemoveHandler pubCompass.NmeaObj.raise_IMU, AddressOf LocalIMUDataHandler
        RemoveHandler pubMnuItem_IMU.Click, AddressOf MenuClick
        mdiMain.mnuWindows.DropDownItems.Remove(pubMnuItem_IMU)
        ' The separator stays visible only while more than 7 items remain after removal.
        mdiMain.mnuWindowsSep2.Visible = (mdiMain.mnuWindows.DropDownItems.Count > 7)
        pubForms = pubForms And Not FORM_IMU
    End Sub

    Private Sub frmIMU_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        If Not IsNothing(pubMnuItem_IMU) Then pubMnuItem_IMU.Checked = True
    End Sub

    Private Sub frmIMU_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Normal Windows form painting methods generate numerous Paint events,
        ' which can cause annoying flicker. To add to the problem, the default 
        ' behavior of the PrintWindow Windows API function is to redraw the
        ' client area, which generates more flicker when taking screen shots.
        ' To fix all of these problems, tell Windows Forms to flush all painting
        ' operations to a memory buffer then copy to the screen in one pass.
        ' First step is to paint in a buffer and perform only one screen refresh
        ' per Paint event, which is done by setting the UserPaint style and 
        ' handling the Paint event. Second step is to set AllPaintingInWmPaint
        ' so that windows underneath do not cause additional paint operations.
        ' Third step is to set OptimizedDoubleBuffer, which tells Windows Forms
        ' to paint everything into a double buffer and vastly reduces screen
        ' flicker compared to the old style of ControlPaint.DoubleBuffer.
        ' These settings have zero effect when painting normally but eliminate
        ' flicker when drawing in client Paint event and during screen capture.

        ' These settings only exist in .Net 2.0. They were the single biggest
        ' improvement between .Net 1.1 and .Net 2.0!

        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
        ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        ' Bit &H10000000 in pubForms marks this form as open. It is cleared in FormClosed, and the
        ' form's Tag holds the same value in decimal.
        pubForms = pubForms Or FORM_IMU
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        AddHandler pubCnmea.raise_IMU, AddressOf LocalIMUDataHandler

        ' A saved rate above the maximum is clamped and written back before it is shown.
        If (pubIMUDisplayUpdateRate > pubIMUMaxDisplayUpdateRate) Then
            pubIMUDisplayUpdateRate = pubIMUMaxDisplayUpdateRate
            pubXmlApplicationNode("DisplayUpdateRate").InnerText = CStr(pubIMUDisplayUpdateRate)
            pubXmlFile.Save(pubXmlFileName)
        End If

        txtDisplayUpdateRate.Text = CStr(pubIMUDisplayUpdateRate)
        txtDisplayUpdateRate.Focus()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub timResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timResize.Tick
        ' This is a one-shot timer: it stops itself and then restores the caption.
        timResize.Enabled = False
        Me.Text = FORM_CAPTION
    End Sub

    Private Sub txtDisplayUpdateRate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisplayUpdateRate.KeyDown
        Select Case e.KeyCode
            Case Keys.Tab, Keys.Return
                e.Handled = True
                ' Tab and Return commit through the same path as losing focus. When focus later
                ' leaves, the value is applied and saved again.
                txtDisplayUpdateRate_LostFocus(sender, e)
        End Select
    End Sub

    Private Sub txtDisplayUpdateRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisplayUpdateRate.LostFocus
        Dim rate As Integer

        If IsNumeric(txtDisplayUpdateRate.Text) Then
            ' Val with CInt rounds to the nearest integer, so "12.7" becomes 13. Negative input
            ' becomes 0, text that is not numeric becomes 0, and anything above the maximum
            ' becomes the maximum.
            rate = CInt(Val(txtDisplayUpdateRate.Text))
            If rate < 0 Then
                rate = 0
                txtDisplayUpdateRate.Text = CStr(rate)
            ElseIf rate > pubIMUMaxDisplayUpdateRate Then
                rate = pubIMUMaxDisplayUpdateRate
                txtDisplayUpdateRate.Text = CStr(rate)
            End If
        Else
            rate = 0
            txtDisplayUpdateRate.Text = CStr(rate)
        End If

        pubIMUDisplayUpdateRate = rate
        pubCnmea.DisplayUpdateRate = pubIMUDisplayUpdateRate
        pubXmlApplicationNode("DisplayUpdateRate").InnerText = CStr(pubIMUDisplayUpdateRate)
        pubXmlFile.Save(pubXmlFileName)

        ' The log timer runs only in IMU mode with LogAll set and a rate of 0.
        frmLog.timGetLogForIMU.Enabled = pubUnits.IMUMode And pubCnmea.LogAll And pubCnmea.DisplayUpdateRate = 0

    End Sub

    Private Sub txtDisplayUpdateRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisplayUpdateRate.TextChanged

    End Sub

#End Region
End Class
