''' <summary>
''' Pairs a date-time, built from a string by F.G.dtsToDt, with free text for one work-day entry; hr
''' shows only its hour.
''' </summary>
Public Class _cWorkDay
    Public _date As DateTime
    Private _text As String

    Sub New(pDt As String, pText As String)
        _date = F.G.dtsToDt(pDt)
        _text = pText
    End Sub

#Region "Properties"
    Public Property hr
        Get
            ' For 14:30 this gives "2 PM", so minutes are dropped.
            Return _date.ToString("h tt")
        End Get
        Set(value)
            ' Replaces the whole stored date, not only its hour.
            _date = value
        End Set
    End Property

    Public Property Text
        Get
            Return _text
        End Get
        Set(value)
            _text = value
        End Set
    End Property
#End Region
End Class
