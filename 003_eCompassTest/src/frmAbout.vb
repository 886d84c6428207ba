Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reuse frmHidden's help file so F1 on this form opens the same help.
        HelpProvider.HelpNamespace = frmHidden.HelpProvider.HelpNamespace

        Dim strTitle As String

		' Set the title of this form.
		If My.Application.Info.Title <> "" Then
			strTitle = My.Application.Info.Title
		Else
			strTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
		End If
		Me.Text = String.Format("About {0}", strTitle)
		' Initialize all of the text displayed on the About Box.
		Me.picIcon.Image = frmSplash.Icon.ToBitmap
		Me.lblProductName.Text = strTitle
		Me.lblCopyright.Text = My.Application.Info.Copyright
		' Only the major and a two-digit minor part are shown, so version 3.5 reads "3.05"; build
		' and revision are dropped.
		Me.lblVersion.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major.ToString & "." & _
              Format(System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor, "00")
        Dim myFVI As FileVersionInfo
        Dim sFileName As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "CompassLib.dll")
        ' The file name is resolved against the executable's folder, and a missing file throws
        ' FileNotFoundException here.
        myFVI = System.Diagnostics.FileVersionInfo.GetVersionInfo(sFileName)
        Me.lblDLLVersion.Text = CStr(myFVI.FileMajorPart) & "." & _
              Format(myFVI.FileMinorPart, "00")
        If pubUnits.Valid Then
            Me.lblCompassID.Text = pubUnits.IDString
        Else
            Me.lblCompassID.Text = ""
        End If

		System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
