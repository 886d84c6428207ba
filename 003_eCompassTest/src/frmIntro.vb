Public Class frmIntro

    ' Closed event handler
    Private Sub frmIntro_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Clears bit 2 of pubForms, the same bit set in Load and matching this form's Tag of "2",
        ' so other code can tell the dialog is no longer open.
        pubForms = pubForms And (Not FORM_INTRO)

    End Sub
    ' Load event handler
    Private Sub frmIntro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        pubForms = pubForms Or FORM_INTRO

        ' Set up help provider
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        ' Center on parent form
        Left = mdiMain.Left + (mdiMain.Width - Width) \ 2
        ' Integer division centers on mdiMain, e.g. Left 100, Width 800 and a dialog 400 wide
        ' gives 100 + 400 \ 2 = 300.
        Top = mdiMain.Top + (mdiMain.Height - Height) \ 2

        ' Update list of available ports
        UpdatePortCombo()

        ' Update combos
        cboCommPort.Items.Clear()
        For i = 0 To pubPortCount - 1
            ' Items are added in pubPorts order, so a combo index is also a pubPorts index;
            ' btnOK_Click relies on this when it reads pubPorts(cboCommPort.SelectedIndex).
            If pubPorts(i).PortName = vbNullString Then
                cboCommPort.Items.Add(pubPorts(i).DisplayName)
            Else
                cboCommPort.Items.Add("COM" & pubPorts(i).PortNumber & ":  " & pubPorts(i).PortName)
            End If
        Next i
        If cboCommPort.Items.Count > 0 Then
            cboCommPort.SelectedIndex = 0
        End If

        ' Select last used port
        For i = 0 To pubPortCount - 1
            ' If no port matches pubCommPort, the last pass falls back to index 0; with no ports
            ' the loop does not run and nothing is selected.
            If pubPorts(i).PortNumber = pubCommPort Then
                cboCommPort.SelectedIndex = i
                Exit For
            ElseIf i = pubPortCount - 1 Then
                cboCommPort.SelectedIndex = 0
            End If
        Next i

        ' Fill baud rates combo
        If cboBaudRate.Items.Count <= 0 Then
            ' UBound is inclusive, so every pubBaudRates entry is added, and only on the first
            ' Load while the combo is still empty.
            For i = 0 To UBound(pubBaudRates)
                cboBaudRate.Items.Add(New ItemDataList(pubBaudRates(i).Rate, pubBaudRates(i).ItemData))
            Next i
        End If

        ' Select last used baud rate
        cboBaudRate.SelectedIndex = pubBaudIndex

        ' If baud rate control is grayed out as it is using wireless then hide the label
        If pubAllowWireless = True Then
            ' The second "=" is a comparison, so this sets Visible to Not pubUsingWireless; the
            ' baud rate controls show only for a direct link.
            lblBaudRate.Visible = pubUsingWireless = False
            cboBaudRate.Enabled = pubUsingWireless = False
            cboBaudRate.Visible = pubUsingWireless = False
            lblConnection.Visible = True
            optDirect.Visible = True
            optWireless.Visible = True
            ' Setting Checked here does not raise the Click handlers, which is why the baud rate
            ' visibility is set directly above.
            If pubUsingWireless Then
                optWireless.Checked = True
            Else
                optDirect.Checked = True
            End If
        Else
            lblConnection.Visible = False
            optDirect.Visible = False
            optWireless.Visible = False
        End If

        ' Disable OK button if there are no ports listed
        btnOK.Enabled = pubPortCount > 0

        ' Reset cursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ' OK button click
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strRes As String
        Dim buf As String
        Dim strSection As String = "Wireless"

        ' Disable dialog controls while port opens
        btnOK.Enabled = False
        btnCancel.Enabled = False
        cboCommPort.Enabled = False
        cboBaudRate.Enabled = False
        optDirect.Enabled = False
        optWireless.Enabled = False

        ' Set comm port
        pubCommPort = pubPorts(cboCommPort.SelectedIndex).PortNumber
        ' Reset first so the mode stays direct when wireless is not allowed.
        pubUsingWireless = False

        ' Set baud rate
        If pubAllowWireless = False Then
            pubBaudIndex = cboBaudRate.SelectedIndex
        Else
            ' Runs on every OK while wireless is allowed, for a direct link as well, and clears
            ' the log, NMEA object and handler flag before the mode changes.
            pubCompass.SetCommPort(0)
            frmLog.comGetLog(True)
            pubCompass.NmeaObj = Nothing
            pubHaveHandlers = False
            pubUsingWireless = optWireless.Checked
            pubCompass.UsingFreeWave = pubUsingWireless

            If pubUsingWireless Then

                ' Read optional baud rate entry
                buf = fileGetINIEntry(strSection, "BaudRate")
                ' A missing or blank entry uses the default; Val reads only a leading number, so
                ' "9600x" gives 9600 and text with no number gives 0.
                If Trim(buf) <> vbNullString Then
                    pubWireless_BaudRate = Val(buf)
                Else
                    pubWireless_BaudRate = 115200
                End If
                pubCompass.FreeWaveBaudRate = pubWireless_BaudRate

                ' Read optional wait between control Cs entry
                buf = fileGetINIEntry(strSection, "WaitBetweenControlC")
                If Trim(buf) <> vbNullString Then
                    pubWireless_WaitBetweenControlC = Val(buf)
                Else
                    pubWireless_WaitBetweenControlC = 1350
                End If
                pubCompass.FreeWaveWaitBetweenControlC = pubWireless_WaitBetweenControlC

                ' Read optional string to send to compass entry
                buf = fileGetINIEntry(strSection, "TalkToCompass")
                If Trim(buf) <> vbNullString Then
                    pubWireless_TalkToCompass = buf.Trim
                Else
                    pubWireless_TalkToCompass = "talk att"
                End If
                ' The compass gets the text followed by CR, LF and a null character.
                pubCompass.FreeWaveTalkToCompass = pubWireless_TalkToCompass & vbCrLf & vbNullChar

                ' Read optional time between out chars entry
                buf = fileGetINIEntry(strSection, "TimeBetweenOutChars")
                If Trim(buf) <> vbNullString Then
                    pubWireless_TimeBetweenOutChars = Val(buf)
                Else
                    pubWireless_TimeBetweenOutChars = 22
                End If
                pubCompass.FreeWaveTimeBetweenOutChars = pubWireless_TimeBetweenOutChars

                ' Read optional response timeout
                buf = fileGetINIEntry(strSection, "ResponseTimeout")
                If Trim(buf) <> vbNullString Then
                    pubWireless_ResponseTimeout = Val(buf)
                Else
                    pubWireless_ResponseTimeout = DEFAULT_TIMEOUT
                End If
                pubCompass.FreeWaveResponseTimeOut = pubWireless_ResponseTimeout

                ' Read optional start delay entry
                buf = fileGetINIEntry(strSection, "StartDelay")
                If Trim(buf) <> vbNullString Then
                    pubWireless_StartDelay = Val(buf)
                Else
                    pubWireless_StartDelay = 3000
                End If
                pubCompass.FreeWaveStartDelay = pubWireless_StartDelay

                ' Read optional menu text option
                buf = fileGetINIEntry(strSection, "MenuText")
                If Trim(buf) <> vbNullString Then
                    pubWireless_MenuText = buf.Trim
                Else
                    ' MenuText is stored but, unlike the other entries, is not passed to
                    ' pubCompass.
                    pubWireless_MenuText = "Remote Mag Cal"
                End If

                ' Show menu options
                mdiMain.mnuToolsRemoteMagCal.Visible = True
            Else
                ' In direct mode the rate is applied to the compass here; when wireless is not
                ' allowed only the index is stored.
                pubBaudIndex = cboBaudRate.SelectedIndex
                pubCompass.SetCommBaud(pubBaudRates(pubBaudIndex).Rate)
            End If
        End If

        ' Attempt to connect to compass
        If (comInit(True, False)) Then

            ' If comm port has just opened then set compass to CDO mode
            If pubCDOnly Then
                pubUnits.Valid = True
                pubCompass.SetAnglesX10(True)
                pubUnits.AnglesX10 = pubCompass.GetAnglesX10
                pubUnits.OperatingMode = 1
                pubUnits.Radix = RADIX_DECIMAL
                pubUnits.Angles = ANGLES_DEGREES
            End If

            ' Update config file
            pubXmlApplicationNode.Item("Port").InnerText = CStr(pubCommPort)
            ' The port is always saved; the baud index goes to the XML file for a direct link, and
            ' when wireless is allowed the link mode goes to the INI file as "1" or "0".
            pubXmlFile.Save(pubXmlFileName)
            If Not pubUsingWireless Then
                pubXmlApplicationNode.Item("BaudIndex").InnerText = CStr(pubBaudIndex)
                pubXmlFile.Save(pubXmlFileName)
            End If
            If pubAllowWireless Then
                If pubUsingWireless Then
                    strRes = "1"
                Else
                    strRes = "0"
                End If
                pubLongRes = fileSetIniEntry("Wireless", "UsingWireless", strRes)
            End If

            ' Indicate success
            pubRes = True

            ' Hide dialog
            Close()
        End If

        ' Reenable dialog controls
        btnOK.Enabled = True
        ' These lines also run after Close() above, and when comInit fails they let the user
        ' change settings and try again.
        btnCancel.Enabled = True
        cboCommPort.Enabled = True
        ' The baud combo stays disabled for a wireless link, in line with the radio button
        ' handlers.
        cboBaudRate.Enabled = Not pubUsingWireless
        optDirect.Enabled = True
        optWireless.Enabled = True

        ' Update combos
        UpdatePortCombo()
    End Sub

    ' Cancel button click
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim strMsg As String

        ' When bit 1 of pubForms is set the dialog just closes; otherwise the user must confirm
        ' leaving the application.
        If (pubForms And FORM_MAIN) = FORM_MAIN Then
            pubRes = False
            Close()
        Else
            strMsg = "Are you sure that you want to exit the application?"
            pubDialogRes = MessageBox.Show(strMsg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If pubDialogRes = Windows.Forms.DialogResult.Yes Then
                pubRes = False
                Close()
            End If
        End If
    End Sub

    ' Comm port combo drop down
    Private Sub cboCommPort_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCommPort.DropDown
        ' Refreshing on drop-down lists ports that appeared after the dialog opened.
        UpdatePortCombo()
    End Sub

    ' Update comm port combo
    Public Sub UpdatePortCombo()
        Dim i As Integer

        ' Get list of ports
        pubPortCount = utilGetPortList()

        ' Update combos
        cboCommPort.Items.Clear()
        For i = 0 To pubPortCount - 1
            If pubPorts(i).PortName = vbNullString Then
                cboCommPort.Items.Add(pubPorts(i).DisplayName)
            Else
                cboCommPort.Items.Add("COM" & pubPorts(i).PortNumber & ":  " & pubPorts(i).PortName)
            End If
        Next i
        If cboCommPort.Items.Count > 0 Then
            cboCommPort.SelectedIndex = 0
        End If

        ' Select last used port
        For i = 0 To pubPortCount - 1
            If pubPorts(i).PortNumber = pubCommPort Then
                cboCommPort.SelectedIndex = i
                Exit For
            ElseIf i = pubPortCount - 1 Then
                cboCommPort.SelectedIndex = 0
            End If
        Next i

        ' Disable OK button if there are no ports listed
        btnOK.Enabled = pubPortCount > 0
    End Sub

    ' Updates control visibility
    Private Sub optWireless_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optWireless.Click
        lblBaudRate.Visible = Not optWireless.Checked
        cboBaudRate.Enabled = Not optWireless.Checked
        cboBaudRate.Visible = Not optWireless.Checked
    End Sub

    ' Updates control visibility
    Private Sub optDirect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDirect.Click
        lblBaudRate.Visible = optDirect.Checked
        cboBaudRate.Enabled = optDirect.Checked
        cboBaudRate.Visible = optDirect.Checked
    End Sub

    Private Sub optWireless_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optWireless.CheckedChanged
    End Sub

    Private Sub optDirect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDirect.CheckedChanged
    End Sub

    ' Comm port combo changed
    Private Sub cboCommPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCommPort.SelectedIndexChanged
    End Sub
End Class
