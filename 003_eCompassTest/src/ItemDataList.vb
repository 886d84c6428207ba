''' <summary>
''' Pairs a display name with a Long value, so one object carries both the text shown and the number
''' kept behind it.
''' </summary>
Public Class ItemDataList
    Private TheText As String = ""
    Private TheData As Long = 0

    Public Sub New()

    End Sub

    Public Sub New(ByVal Name As String, ByVal ID As Long)

        TheText = Name
        TheData = ID

    End Sub

    Public Property Name() As String
        Get
            Return TheText
        End Get
        Set(ByVal value As String)
            TheText = value
        End Set
    End Property

    Public Property ItemData() As Long
        Get
            Return TheData
        End Get
        Set(ByVal value As Long)
            TheData = value
        End Set
    End Property

    ''' <summary>
    ''' Returns only the name, so anything that shows this object as text shows the name.
    ''' </summary>
    Overrides Function ToString() As String
        Return TheText
    End Function

End Class
