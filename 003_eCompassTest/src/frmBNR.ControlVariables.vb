Imports System.io
Imports AIRLib
Imports System.IO.Ports
Imports Ionic.Zip
Imports System.xml


Partial Public Class frmBNR
    Inherits System.Windows.Forms.Form


#Region "Control Variables"


#End Region

End Class
