#Region "Imports"

Imports System.IO.Ports
Imports ZedGraph
Imports ZedGraph.ColorSymbolRotator
Imports Ionic.Zip

#End Region

Partial Public Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "XDR Enable and Disable"
#End Region

End Class
