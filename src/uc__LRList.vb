''' <summary>
''' A user control shows one entry at a time from two parallel arrays, codes and displayVals, with
''' left and right arrow buttons that step through them and wrap around at either end. The current
''' choice is kept only as lText's text, so every lookup searches displayVals for that text and
''' takes the first match. Pressing an arrow steps at once, and Timer1 keeps stepping while the
''' button is held. Each step, by press or by repeat, raises _selectLeft or _selectRight and then
''' _selectChanged. One of the _init overloads must fill the arrays before the arrows have anything
''' to show.
''' </summary>
Public Class uc__LRList
    Public codes() As String = {}
    Public displayVals() As String = {}
    Public idx As Integer = -1

    '# Button Hold And Repeat
    Private _mouseDown As Boolean
    Private _mousePressDT As Date
    Private _mouseDownTS As TimeSpan
    Private _mouseLR As String = ""
    Private _mouseRepCount As Integer = 0
    '#

    Dim _Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

    Public Sub New()
        InitializeComponent()
        AddHandler Timer1.Tick, AddressOf Timer1_Tick
    End Sub

    ''' <summary>
    ''' Only sizes 8 to 24 build a new font. Any other size shows a message, and lText is then given
    ''' the previous _Font again.
    ''' </summary>
    Public Sub _initFont(ByVal pSize As Integer)
        Select Case pSize
            Case 8 To 24
                _Font = New Font("Microsoft Sans Serif", pSize, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Case Else
                MsgBox("Invalid font size: " & pSize.ToString & vbNewLine & "on object: " & Me.Parent.Name & ":" & Me.Name)
        End Select

        lText.Font = _Font
    End Sub

    Private Sub uc__LRList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            '-- label on top of panel to display text. match clr to parent panel
            lText.BackColor = Me.BackColor
            lText.ForeColor = Me.ForeColor
            Me.BackColor = Color.Transparent '-- want panels underneath to draw through transparent
            ' A control under 40 high gets small arrows and is set to 32 high with 32-wide side
            ' columns; otherwise 48 high with 46-wide columns. For example, 36 becomes 32 and 40
            ' becomes 48.
            btnRight.Image = IIf(Me.Height < 40, My.Resources.btn_arrowRight_small, My.Resources.btn_arrowRight)
            btnLeft.Image = IIf(Me.Height < 40, My.Resources.btn_arrowLeft_small, My.Resources.btn_arrowLeft)

            Me.Height = IIf(Me.Height < 40, 32, 48)
            tlp.ColumnStyles(0).Width = IIf(Me.Height < 40, 32, 46)
            tlp.ColumnStyles(2).Width = IIf(Me.Height < 40, 32, 46)

            lText.BringToFront()
            Timer1.Start()


        Catch ex As Exception
        End Try
    End Sub

    Public Function _itemCount() As Integer
        ' The count comes from codes, which the two-array _init can leave a different length from
        ' displayVals.
        Return codes.Length
    End Function

    ''' <summary>
    ''' The same strings serve as both codes and display text. An empty input makes displayVals(0)
    ''' throw, which leaves the label blank.
    ''' </summary>
    Public Sub _init(ByVal pDisplayVals() As String)
        codes = {}
        displayVals = {}

        For Each t In pDisplayVals
            F.G.aAdd(displayVals, t)
            F.G.aAdd(codes, t)
        Next

        Try
            lText.Text = displayVals(0)
        Catch ex As Exception
            lText.Text = ""
        End Try

    End Sub

    ''' <summary>
    ''' Nothing is cleared first. The loop runs to the longer array, and indexing past the shorter
    ''' one throws and is skipped. With 3 codes and 2 names, i = 2 adds only a code.
    ''' </summary>
    Public Sub _init(ByVal pCodes() As String, ByVal pDisplayVals() As String)

        For i = 0 To IIf(pCodes.Length >= pDisplayVals.Length, pCodes.Length - 1, pDisplayVals.Length - 1)
            Try
                F.G.aAdd(codes, pCodes(i))
            Catch ex As Exception
            End Try
            Try
                F.G.aAdd(displayVals, pDisplayVals(i))
            Catch ex As Exception
            End Try

        Next

        ' This is outside any Try, so an empty pDisplayVals throws to the caller.
        lText.Text = pDisplayVals(0)
    End Sub

    Public Sub _setText(ByVal pText As String)
        For i = 0 To displayVals.Length - 1
            ' The match ignores case and surrounding spaces; if nothing matches, the text stays as
            ' it was.
            If pText.ToLower.Trim = displayVals(i).ToLower.Trim Then
                _setIndex(i)
                Exit Sub
            End If
        Next

    End Sub

    Public Sub _setCode(ByVal pCode As String)
        For i = 0 To codes.Length - 1
            ' Unlike _setText, the code must match exactly, including case.
            If pCode = codes(i) Then
                lText.Text = displayVals(i)
                Exit Sub
            End If
        Next
    End Sub

    Public Sub _selectNext()
        ' If the text is not in the list, _getIdx gives -1 and the else branch lands on index 0.
        If _getIdx() = codes.Length - 1 Then
            _setIndex(0)
        Else
            _setIndex(_getIdx() + 1)
        End If
    End Sub

    Public Sub _setIndex(ByVal pIdx As Integer)
        Select Case pIdx
            ' Any index out of range, negative or too large, shows the first entry. With 3
            ' entries, 5 shows entry 0.
            Case 0 To displayVals.Length - 1
                lText.Text = displayVals(pIdx)
            Case Else
                lText.Text = displayVals(0)
        End Select
    End Sub

    Public Function _getIdx() As Integer
        For i = 0 To displayVals.Length - 1
            If lText.Text = displayVals(i) Then
                Return i
            End If
        Next
        Return -1
    End Function

    Public Function _getMaxIdx() As Integer
        Return codes.Length - 1
    End Function

    Public Function _getCode() As String
        For i = 0 To displayVals.Length - 1
            If lText.Text = displayVals(i) Then
                ' The code comes from the same position as the matched text, which relies on the
                ' two arrays staying aligned.
                Return codes(i)
            End If
        Next
        Return ""
    End Function

    Public Function _getText() As String
        Return lText.Text
    End Function

    Private Sub btnLeft_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.MouseDown
        _navLeft()
        ' Resetting the count makes the timer wait the longer 500 ms before the first repeat.
        _mouseRepCount = 0

        RaiseEvent _selectLeft()
        RaiseEvent _selectChanged()
    End Sub

    Private Sub _navLeft()

        ' The press time and direction are set before the empty checks, so a held button stays
        ' armed even with no entries.
        _mousePressDT = Now
        _mouseDown = True
        _mouseLR = "L"
        If displayVals Is Nothing Then Exit Sub
        If displayVals.Length < 1 Then Exit Sub

        idx = -1
        For i = 0 To displayVals.Length - 1
            If lText.Text = displayVals(i) Then
                idx = i - 1
                If idx < 0 Then idx = displayVals.Length - 1
                Exit For
            End If
        Next

        If idx < 0 Then idx = 0
        lText.Text = displayVals(idx)

    End Sub

    Private Sub btnRight_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.MouseDown
        _navRight()
        _mouseRepCount = 0

        RaiseEvent _selectRight()
        RaiseEvent _selectChanged()
    End Sub
    Private Sub _navRight()
        _mousePressDT = Now
        _mouseDown = True
        _mouseLR = "R"

        If displayVals Is Nothing Then Exit Sub
        If displayVals.Length < 1 Then Exit Sub

        idx = -1
        For i = 0 To displayVals.Length - 1
            If lText.Text = displayVals(i) Then
                idx = i + 1
                ' With 3 entries and entry 2 showing, idx becomes 3, which wraps to 0.
                If idx > displayVals.Length - 1 Then idx = 0
                Exit For
            End If
        Next

        If idx < 0 Then idx = 0
        lText.Text = displayVals(idx)

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' While an arrow is held it steps again once 500 ms have passed since the last step, then
        ' every 100 ms. _navLeft and _navRight restart _mousePressDT.
        If Not _mouseDown Then Exit Sub
        _mouseDownTS = Now - _mousePressDT
        If _mouseDownTS.TotalMilliseconds < IIf(_mouseRepCount = 0, 500, 100) Then Exit Sub

        Select Case _mouseLR
            Case "L"
                _navLeft()
                RaiseEvent _selectLeft()
            Case "R"
                _navRight()
                RaiseEvent _selectRight()
            Case Else
                Exit Sub
        End Select
        ' Only the first repeat uses the 500 ms wait; once the count is non-zero each later step
        ' needs 100 ms. Steps happen on ticks, so the real spacing also depends on Timer1's
        ' interval.
        _mouseRepCount += 1
        RaiseEvent _selectChanged()
    End Sub

    ''' <summary>
    ''' Releasing either arrow stops the repeat, because the tick handler exits while _mouseDown is
    ''' False.
    ''' </summary>
    Private Sub btnArrow_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRight.MouseUp, btnLeft.MouseUp
        _mouseDown = False
        _mouseLR = ""
        _mouseRepCount = 0
    End Sub

    ''' <summary>
    ''' These events fire after lText has changed, so a handler calling _getCode or _getIdx sees the
    ''' new entry.
    ''' </summary>
    Public Event _selectLeft()
    Public Event _selectRight()
    Public Event _selectChanged()

End Class
