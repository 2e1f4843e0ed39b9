''' <summary>
''' Shows a grid of names read from two tab-separated files in the application folder and refreshes
''' it on Timer1 ticks. _init checks that both files exist, reads the display settings and calls
''' _setcols, which clears the grid, calls _getData and fills the cells. _getData reloads only when
''' either file's timestamp has changed: it re-reads the preference lines, rebuilds _us from the
''' user file and calls _setcols again. That nested _setcols call reaches _getData once more, but
''' the timestamps now match, so the recursion stops there. _getName builds each cell's text, and a
''' status beginning with "F" turns the cell red.
''' </summary>
Public Class uc_statusMonitor
    Public _fnameUser, _fnamePref As String
    ''' <summary>
    ''' These dates start at Date.MinValue, so they never match a file's timestamp and the first
    ''' _getData always loads both files.
    ''' </summary>
    Public _dtLastUpdate, _dtLastUser, _dtLastPref, _dtCheckLast As Date
    Public _tsFileCheck As TimeSpan
    Public _dir, _fname, _shiftName, _shiftStart, _shiftEnd As String
    Public _us() As _cDatUser
    Public _dlg As New EvdeNix.dlg_statMon
    Public imgPause As Image = My.Resources.btn_scroll_pause, imgStart As Image = My.Resources.btn_scroll_start
    Public _legend As Boolean
    Public _sortByRow As Boolean
    Public _colCount As Integer
    Public _dispFN, _dispMN As dispNamStyle
    Public _dispNameOrder As dispNameOrder
    
    Public Enum dispNamStyle
        none = 0
        initial = 1
        full = 2
    End Enum

    Public Enum dispNameOrder
        LFM = 1
        FLM = 2
        FML = 3
    End Enum

    ''' <summary>
    ''' Every column gets the same new Font, then rows are resized to fit the new height.
    ''' </summary>
    Public Sub _dgFontSet(ByVal pSize As Integer)
        Dim _f As New Font("Microsoft Sans Serif", pSize, FontStyle.Regular, GraphicsUnit.Point, 0)
        For Each _c As DataGridViewColumn In dg.Columns
            _c.DefaultCellStyle.Font = _f
        Next
        dg.AutoResizeRows()
        Me.Refresh()
        F.R.write("statmonfontsize", pSize.ToString)
        F.Size = New Size(F.Width - 1, F.Height - 1)
        F.Size = New Size(F.Width + 1, F.Height + 1)
    End Sub

    ''' <summary>
    ''' The file checks come first because _setcols, called below, reads both files through
    ''' _getData.
    ''' </summary>
    Public Sub _init()
        Try
            lFont.Visible = False

            Label1.Visible = F.appDebug
            Label2.Visible = F.appDebug
            lVer.Text = "V " & F.appVer
            If F.appRev <> "" Then lVer.Text &= " " & F.appRev

            _dir = My.Application.Info.DirectoryPath & "\"
            Label2.Text = _dir

            If Not IO.File.Exists(_dir & _fnameUser) Then
                F._closeError("Unable to locate data file" & vbCrLf & vbCrLf & _dir & _fnameUser)
                Exit Sub
            End If

            If Not IO.File.Exists(_dir & _fnamePref) Then
                F._closeError("Unable to locate data file" & vbCrLf & vbCrLf & _dir & _fnamePref)
                Exit Sub
            End If

            If Not IsNumeric(F.R.read("statmonfontsize")) Then F.R.write("statmonfontsize", "20")
            _dgFontSet(F._toInt(F.R.read("statmonfontsize")))

            If Not IsNumeric(F.R.read("statmonfreq")) Then F.R.write("statmonfreq", "1.0")

            ' Only "1" and "2" are kept as stored values; any other value, including an empty one,
            ' is replaced by "1".
            Select Case F.R.read("statmonsortbyrow")
                Case "1", "2"
                Case Else
                    F.R.write("statmonsortbyrow", "1")
            End Select
            _sortByRow = F.R.check("statmonsortbyrow", "1")

            ' A read that throws leaves _colCount at its previous value. That value is 0 on first
            ' use, so the next line turns it into 4.
            Try
                _colCount = F._toInt(F.R.read("statmoncolcount"))
            Catch ex As Exception
            End Try
            ' Fewer than 3 columns is not accepted: a stored "2" becomes 4, and the corrected
            ' value is written back.
            If _colCount < 3 Then _colCount = 4
            F.R.write("statmoncolcount", _colCount.ToString)

            ' These settings are only defaults. _getData overrides them whenever the preference
            ' file holds name_order, name_fn or name_mn.
            Select Case F.R.read("statmondispnameorder")
                Case "2" : _dispNameOrder = dispNameOrder.FLM
                Case "3" : _dispNameOrder = dispNameOrder.FML
                Case Else : _dispNameOrder = dispNameOrder.LFM
            End Select

            Select Case F.R.read("statmondispfn")
                Case "2" : _dispFN = dispNamStyle.full
                Case "0" : _dispFN = dispNamStyle.none
                Case Else : _dispFN = dispNamStyle.initial
            End Select

            Select Case F.R.read("statmondispmn")
                Case "2" : _dispMN = dispNamStyle.full
                Case "0" : _dispMN = dispNamStyle.none
                Case Else : _dispMN = dispNamStyle.initial
            End Select

            _setcols(_colCount)

            ' _legend has already been set from the preference file by the _getData run inside
            ' _setcols, so the legend row's height matches the file: 0 when hidden, 20 when shown.
            tlpMain.RowStyles(tlpMain.RowCount - 2).Height = 0
            If _legend Then tlpMain.RowStyles(tlpMain.RowCount - 2).Height = 20

            pnlLegend.Visible = _legend

            ' The timer starts only after the first fill, so the first tick finds the grid already
            ' built.
            Timer1.Start()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' btnPause.Tag records the current state, and btnPause_Click reads it to decide which of these
    ''' two methods to call.
    ''' </summary>
    Public Sub _scrollPause()
        Timer1.Stop()
        btnPause.Image = imgStart
        btnPause.Tag = "start"
        _dlg._scrollPause()
    End Sub

    Public Sub _scrollStart()
        Timer1.Start()
        btnPause.Image = imgPause
        btnPause.Tag = "pause"
        _dlg._scrollStart()
    End Sub

    ''' <summary>
    ''' pCol must not be greater than dg.Columns.Count, because columns 0 to pCol-1 are indexed
    ''' directly. The timer is held during the rebuild and restarted only if it was running on
    ''' entry.
    ''' </summary>
    Public Sub _setcols(ByVal pCol As Integer)

        _colCount = pCol

        Dim _started As Boolean = Timer1.Enabled
        Timer1.Stop()
        dg.Rows.Clear()

        For _C As Integer = 0 To dg.Columns.Count - 1
            dg.Columns(_C).Visible = False
        Next

        For _C As Integer = 0 To pCol - 1
            dg.Columns(_C).Visible = True
        Next

        _getData()

        ' _n is a running index into _us that advances once per cell, row by row or column by
        ' column.
        Dim _n As Integer = -1

        ' For example, 10 users over 4 columns gives 10/4 = 2.5, and one more row is added beyond
        ' that quotient.
        dg.RowCount = F._toInt(_us.Length / _colCount) + 1

        If _sortByRow Then
            ' On a cell past the end of _us, _getName throws before anything is assigned. The
            ' catch ends that row, and every later row also runs past the end, so the leftover
            ' cells stay empty.
            For _R As Integer = 0 To dg.RowCount - 1
                Try
                    For _C As Integer = 0 To _colCount - 1
                        _n += 1
                        dg.Item(_C, _R).Value = _getName(_n)
                        Select Case Mid(_us(_n).status, 1, 1)
                            Case "F"
                                dg.Rows(_R).Cells(_C).Style.ForeColor = Color.Red
                            Case Else
                        End Select
                    Next
                Catch ex As Exception
                End Try
            Next
        Else
            ' In this branch names run down each column before moving to the next column. An
            ' overrun likewise ends the column at the first index past the end of _us.
            For _C As Integer = 0 To dg.ColumnCount - 1
                Try
                    For _R As Integer = 0 To dg.RowCount - 1
                        _n += 1
                        dg.Item(_C, _R).Value = _getName(_n)
                        Select Case Mid(_us(_n).status, 1, 1)
                            Case "F"
                                dg.Rows(_R).Cells(_C).Style.ForeColor = Color.Red
                            Case Else
                        End Select
                    Next
                Catch ex As Exception
                End Try
            Next
        End If

        dg.AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCells)
        dg.ClearSelection()

        If _started Then Timer1.Start()
    End Sub

    ''' <summary>
    ''' The family name (.ln) is always shown in full; _dispFN and _dispMN set how .fn and .mn show.
    ''' Each part ends with a space: FLM with both set to initial and ln "Ab", fn "Cd", mn "Ef"
    ''' gives "C Ab E ".
    ''' </summary>
    Private Function _getName(ByVal pN As Integer) As String
        Dim _s As String = ""
        Select Case _dispNameOrder
            Case dispNameOrder.FLM
                Select Case _dispFN
                    Case dispNamStyle.initial : _s &= Mid(_us(pN).fn, 1, 1) & " "
                    Case dispNamStyle.full : _s &= _us(pN).fn & " "
                End Select
                _s &= _us(pN).ln & " "
                Select Case _dispMN
                    Case dispNamStyle.initial : _s &= Mid(_us(pN).mn, 1, 1) & " "
                    Case dispNamStyle.full : _s &= _us(pN).mn & " "
                End Select
            Case dispNameOrder.FML
                Select Case _dispFN
                    Case dispNamStyle.initial : _s &= Mid(_us(pN).fn, 1, 1) & " "
                    Case dispNamStyle.full : _s &= _us(pN).fn & " "
                End Select
                Select Case _dispMN
                    Case dispNamStyle.initial : _s &= Mid(_us(pN).mn, 1, 1) & " "
                    Case dispNamStyle.full : _s &= _us(pN).mn & " "
                End Select
                _s &= _us(pN).ln & " "
            Case dispNameOrder.LFM
                _s &= _us(pN).ln & " "
                Select Case _dispFN
                    Case dispNamStyle.initial : _s &= Mid(_us(pN).fn, 1, 1) & " "
                    Case dispNamStyle.full : _s &= _us(pN).fn & " "
                End Select
                Select Case _dispMN
                    Case dispNamStyle.initial : _s &= Mid(_us(pN).mn, 1, 1) & " "
                    Case dispNamStyle.full : _s &= _us(pN).mn & " "
                End Select
        End Select
        Return _s
    End Function

    Private Sub btnPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPause.Click
        If btnPause.Tag = "pause" Then
            _scrollPause()
        Else
            _scrollStart()
        End If
    End Sub

    Private Sub uc_statusMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dg.ColumnHeadersVisible = False
        dg.RowHeadersVisible = False
        dg.DefaultCellStyle.Padding = New Padding(0)
        dg.GridColor = Color.White
        dg.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The Tag starts as "pause", which makes the first click call _scrollPause.
        btnPause.Tag = "pause"
        _dlg._scrollStart()
    End Sub

    Public Sub _stop()
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Each tick costs only two timestamp reads unless a file has changed.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        _getData()
    End Sub

    ''' <summary>
    ''' _us must already be an array, not Nothing. ReDim with upper bound equal to the old length
    ''' grows it by one, for example from 3 to 4 elements, and the new last slot holds the tab-split
    ''' fields of pDat.
    ''' </summary>
    Private Sub _parseUser(ByVal pDat As String)
        ReDim Preserve _us(_us.Length)
        _us(_us.Length - 1) = New _cDatUser(pDat.Split(vbTab))
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        Me.Cursor = Cursors.WaitCursor

        ' On Abort the cursor is left as the wait cursor; any other result restores the arrow.
        If _dlg.ShowDialog(Me) = Windows.Forms.DialogResult.Abort Then
            F._close()
        Else
            Me.Cursor = Cursors.Arrow
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Stopping the timer before closing keeps a tick from running during the close.
        Timer1.Stop()
        F.Close()
    End Sub

    Private Sub _getData()
        If Not IO.File.Exists(_dir & _fnameUser) Then
            F._closeError("Unable to locate data file" & vbCrLf & vbCrLf & _dir & _fnameUser)
            Exit Sub
        End If

        If Not IO.File.Exists(_dir & _fnamePref) Then
            F._closeError("Unable to locate data file" & vbCrLf & vbCrLf & _dir & _fnamePref)
            Exit Sub
        End If

        ' Or evaluates both timestamp comparisons. A change to either file triggers a full reload
        ' of both.
        If _dtLastUser <> FileSystem.FileDateTime(_dir & _fnameUser) Or _dtLastPref <> FileSystem.FileDateTime(_dir & _fnamePref) Then
            _dtLastUser = FileSystem.FileDateTime(_dir & _fnameUser)
            _dtLastPref = FileSystem.FileDateTime(_dir & _fnamePref)

            ' _dtLastUpdate is the later of the two file times, so the label shows the most recent
            ' change to either file.
            _dtLastUpdate = CDate(IIf(_dtLastUser >= _dtLastPref, _dtLastUser, _dtLastPref))
            lLastUpdate.Text = "Last Update Time: " & _dtLastUpdate.ToString("dd-MMM-yyyy    hh:mm:ss tt")

            _shiftName = ""
            _shiftStart = ""
            _shiftEnd = ""

            ' Each line is expected as key, tab, value. Unknown keys are ignored, and unknown
            ' name_order or style values leave the current setting unchanged.
            For Each _d As String In IO.File.ReadAllLines(_dir & _fnamePref)
                Dim _dd() As String = _d.Split(vbTab)
                Select Case _dd(0)
                    Case "legend" : _legend = _dd(1) = "Y"
                    Case "shift_name" : _shiftName = _dd(1)
                    Case "shift_start" : _shiftStart = _dd(1)
                    Case "shift_end" : _shiftEnd = _dd(1)
                    Case "name_order"
                        Select Case _dd(1).ToUpper
                            Case "FLM" : _dispNameOrder = dispNameOrder.FLM
                            Case "FML" : _dispNameOrder = dispNameOrder.FML
                            Case "LFM" : _dispNameOrder = dispNameOrder.LFM
                        End Select
                    Case "name_fn"
                        Select Case _dd(1).ToUpper
                            Case "FULL" : _dispFN = dispNamStyle.full
                            Case "INITIAL" : _dispFN = dispNamStyle.initial
                            Case "NONE" : _dispFN = dispNamStyle.none
                        End Select
                    Case "name_mn"
                        Select Case _dd(1).ToUpper
                            Case "FULL" : _dispMN = dispNamStyle.full
                            Case "INITIAL" : _dispMN = dispNamStyle.initial
                            Case "NONE" : _dispMN = dispNamStyle.none
                        End Select
                End Select
            Next

            lTitle.Text = _shiftName

            ' Shift times are expected as hour:minute on today's date, so "07:30" formats as "7:30
            ' AM". If either time is empty or not in this form, the title keeps just the shift
            ' name, or the name plus the start time when only the end time fails.
            Try
                With lTitle
                    .Text = .Text & "   " & New Date(Now.Year, Now.Month, Now.Day, CInt(_shiftStart.Split(":")(0)), CInt(_shiftStart.Split(":")(1)), 0).ToString("h:mm tt")
                    .Text &= " - " & New Date(Now.Year, Now.Month, Now.Day, CInt(_shiftEnd.Split(":")(0)), CInt(_shiftEnd.Split(":")(1)), 0).ToString("h:mm tt")
                End With
            Catch ex As Exception
            End Try

            ' The list is reset to an empty array before _parseUser appends to it, so it is never
            ' Nothing and never keeps users from the previous load.
            _us = New _cDatUser() {}

            ' The user file is checked again because time has passed since the check at the top of
            ' this method.
            If Not IO.File.Exists(_dir & _fnameUser) Then
                F._closeError("Unable to locate data file" & vbCrLf & vbCrLf & _dir & _fnameUser)
                Exit Sub
            End If

            Dim _dat() As String = IO.File.ReadAllLines(_dir & _fnameUser)

            For Each _d As String In _dat
                _parseUser(_d)
            Next

            ' The grid is rebuilt at the current column count, and the total counts every line of
            ' the user file.
            _setcols(_colCount)
            lTotal.Text = "Total:  " & _us.Length.ToString
        End If

        ' This is set on every call, including calls where nothing changed.
        _dtCheckLast = Now
    End Sub

End Class
