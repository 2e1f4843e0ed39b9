''' <summary>
''' Holds four strings taken by position from an array (index 0 as status, 1 as ln, 2 as fn, 3 as
''' mn), each readable and writable through its matching property.
''' </summary>
Public Class _cDatUser
    Private _status As String = "", _ln As String = "", _fn As String = "", _mn As String = ""
    Public Sub New(ByVal pDat() As String)
        'status, _ln, _fn, _mn
        Try
            ' Each element is read in its own Try, so a short array or a Nothing array leaves the
            ' unread fields at their empty-string defaults instead of throwing. For example, a
            ' two-element array sets only _status and _ln, and elements past index 3 are ignored.
            Me._status = pDat(0)
        Catch ex As Exception

        End Try
        Try
            Me._ln = pDat(1)
        Catch ex As Exception

        End Try
        Try
            Me._fn = pDat(2)
        Catch ex As Exception

        End Try
        Try
            Me._mn = pDat(3)
        Catch ex As Exception

        End Try
    End Sub
    Public Property status() As String
        Get
            Return Me._status
        End Get
        Set(ByVal value As String)
            Me._status = value
        End Set
    End Property
    Public Property ln() As String
        Get
            Return Me._ln
        End Get
        Set(ByVal value As String)
            Me._ln = value
        End Set
    End Property
    Public Property fn() As String
        Get
            Return Me._fn
        End Get
        Set(ByVal value As String)
            Me._fn = value
        End Set
    End Property
    Public Property mn() As String
        Get
            Return Me._mn
        End Get
        Set(ByVal value As String)
            Me._mn = value
        End Set
    End Property
End Class
