Public Class frmSplash

    ''' <summary>
    ''' Win32 call used at load to raise the splash above other windows.
    ''' </summary>
    Public Declare Function SetForegroundWindow Lib "user32" Alias "SetForegroundWindow" (ByVal hwnd As IntPtr) As Int32

    ''' <summary>
    ''' The minor version is padded to two digits, so version 2.5 shows as "Version 2.05".
    ''' </summary>
    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ai As System.Reflection.AssemblyTitleAttribute
        Dim ac As System.Reflection.AssemblyCopyrightAttribute

        ' this forces this 'splash' form to the front
        SetForegroundWindow(Me.Handle)

        ' set the product name from supplied assembly information
        ai = CType(System.Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly, GetType(System.Reflection.AssemblyTitleAttribute)), System.Reflection.AssemblyTitleAttribute)
        lblProduct.Text = ai.Title.ToString()
        ' set the version number and format it correctly
        lblVersion.Text = "Version " & System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Major.ToString & "." & Format(System.Reflection.Assembly.GetExecutingAssembly.GetName().Version.Minor, "00")

        ' set the copright notice
        ac = CType(System.Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly, GetType(System.Reflection.AssemblyCopyrightAttribute)), System.Reflection.AssemblyCopyrightAttribute)
        lblCopyright.Text = ac.Copyright.ToString()

        ' Replaces the designer logo with the form's own icon, so logo and icon always match.
        picLogo.Image = Me.Icon.ToBitmap

    End Sub

End Class
