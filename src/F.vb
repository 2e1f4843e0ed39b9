''' <summary>
''' Sizes the form from stored width and height, then starts pnlMon with two text file names. It
''' opens borderless at 1024 by 600. Numeric values read from R replace those defaults, and _size
''' applies the result and writes it back. _size is the one path that both resizes and stores, so
''' the stored values stay in step with the form.
''' </summary>
Public Class F
    Public appVer As String = "6.0.02"
    Public appRev As String = ""
    Public appHeight As Integer = 600
    Public appWidth As Integer = 1024
    Public appDebug As Boolean = False
    Public G As New _cGlobal
    Public R As New _cREGISTRY
    Public C As New _cCrypt("1234567890")
    Public CR As New _cCRYPT4("1234567890")
    Public U As _cDatUser
    Private Sub F_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Try
            ' Applying the defaults first leaves the form sized even if reading R fails.
            Me.Size = New System.Drawing.Size(Me.appWidth, Me.appHeight)
        Catch ex As Exception

        End Try
        Try
            ' A missing or non-numeric value keeps the default, so the first run stores 1024 and
            ' 600.
            If IsNumeric(R.read("appWidth")) Then Me.appWidth = _toInt(R.read("appWidth"))
            If IsNumeric(R.read("appHeight")) Then Me.appHeight = _toInt(R.read("appHeight"))
            _size(appWidth, appHeight)
        Catch ex As Exception

        End Try
        pnlMon.tlpMain.BackColor = Color.Black
        pnlMon.Location = New Point(0, 0)
        ' The file names must be set before _init runs.
        pnlMon._fnameUser = "statmon_user.txt"
        pnlMon._fnamePref = "statmon_pref.txt"
        pnlMon._init()

    End Sub
    Public Sub _closeError(ByVal pErr As String)
        Me.Visible = False
        MsgBox(pErr)
        Me.Close()
    End Sub
    Public Sub _close()
        Me.Close()
    End Sub
    Public Sub _size(ByVal pWidth As Integer, ByVal pHeight As Integer)
        Me.Size = New System.Drawing.Size(pWidth, pHeight)
        R.write("appHeight", pHeight.ToString)
        R.write("appWidth", pWidth.ToString)
    End Sub
    ''' <summary>
    ''' Any value CInt rejects, such as "abc", gives 0. CInt("2.5") gives 2, because it rounds to
    ''' even.
    ''' </summary>
    Public Function _toInt(ByVal pS As Object) As Integer
        Try
            Return CInt(pS)
        Catch ex As Exception

        End Try
        Return 0
    End Function

End Class
