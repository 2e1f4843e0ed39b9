''' <summary>
''' Lets the user tune the status monitor shown by F.pnlMon, writing each choice with F.R.write and
''' pushing it to pnlMon at once, so the display changes while the dialog is open. Each time the
''' dialog becomes visible, the pickers are filled once and then set from the stored values. Most
''' handlers write the code, set one pnlMon field and call _setcols with the current column count so
''' the layout is rebuilt. The pause button keeps the scroll state in its Tag, and pnlMon swaps it
''' back through _scrollPause and _scrollStart.
''' </summary>
Public Class dlg_statMon

    Private Sub dlg_statMon_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub

        ' Filled on the first opening only: _init(codes, displayVals) adds to what a picker holds.
        ' Each picker's first item is the display's default, shown while nothing is stored.
        If lrFontSize._itemCount = 0 Then
            ' Seventeen sizes, 8 to 24, are passed as codes alone, with no display list.
            Dim _sizes() As String = {}
            For i As Integer = 8 To 24
                F.G.aAdd(_sizes, i.ToString)
            Next
            lrFontSize._init(_sizes)
            lrColumns._init(New String() {"3", "4", "5", "6", "7", "8", "9"})
            lrOrder._init(New String() {"1", "2"}, New String() {"By Row", "By Column"})
            lrNameOrder._init(New String() {"1", "2", "3"}, New String() {"LFM", "FLM", "FML"})
            lrFN._init(New String() {"1", "2", "0"}, New String() {"Initial", "Full", "None"})
            lrMN._init(New String() {"1", "2", "0"}, New String() {"Initial", "Full", "None"})
        End If

        ' Every opening shows the stored values.
        lrFontSize._setCode(F.R.read("statmonfontsize"))
        lrColumns._setCode(F.R.read("statmoncolcount"))
        lrOrder._setCode(F.R.read("statmonsortbyrow"))
        lrNameOrder._setCode(F.R.read("statmondispnameorder"))
        lrFN._setCode(F.R.read("statmondispfn"))
        lrMN._setCode(F.R.read("statmondispmn"))
    End Sub

    ''' <summary>
    ''' Unlike the other pickers, nothing is written here: the code goes to the display as an
    ''' integer.
    ''' </summary>
    Private Sub lrFontSize__selectChanged() Handles lrFontSize._selectChanged
        ' _dgFontSet stores the size itself.
        F.pnlMon._dgFontSet(CInt(lrFontSize._getCode))
    End Sub

    Private Sub lrColumns__selectChanged() Handles lrColumns._selectChanged
        F.R.write("statmoncolcount", lrColumns._getCode)
        ' The new count is applied directly, while the other handlers reuse pnlMon._colCount.
        F.pnlMon._setcols(CInt(lrColumns._getCode))
    End Sub

    Private Sub lrOrder__selectChanged() Handles lrOrder._selectChanged
        F.R.write("statmonsortbyrow", lrOrder._getCode)
        ' Code "1" means row order and "2" column order, matching the list given to _init.
        F.pnlMon._sortByRow = lrOrder._getCode = "1"
        ' Re-applying the current column count rebuilds the layout in the new order.
        F.pnlMon._setcols(F.pnlMon._colCount)
    End Sub

    Private Sub lrNameOrder__selectChanged() Handles lrNameOrder._selectChanged
        F.R.write("statmondispnameorder", lrNameOrder._getCode)
        F.pnlMon._dispNameOrder = CInt(lrNameOrder._getCode)
        F.pnlMon._setcols(F.pnlMon._colCount)
    End Sub

    Private Sub lrFN__selectChanged() Handles lrFN._selectChanged
        F.R.write("statmondispfn", lrFN._getCode)
        F.pnlMon._dispFN = CInt(lrFN._getCode)
        F.pnlMon._setcols(F.pnlMon._colCount)
    End Sub

    Private Sub lrMN__selectChanged() Handles lrMN._selectChanged
        F.R.write("statmondispmn", lrMN._getCode)
        F.pnlMon._dispMN = CInt(lrMN._getCode)
        F.pnlMon._setcols(F.pnlMon._colCount)
    End Sub

    Private Sub btnPause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPause.Click
        ' The display calls back into _scrollPause or _scrollStart, which swap this button.
        If btnPause.Tag = "pause" Then
            F.pnlMon._scrollPause()
        Else
            F.pnlMon._scrollStart()
        End If
    End Sub

    Public Sub _scrollPause()
        btnPause.Image = My.Resources.btn_scroll_start
        btnPause.Tag = "start"
    End Sub

    Public Sub _scrollStart()
        btnPause.Image = My.Resources.btn_scroll_pause
        btnPause.Tag = "pause"
    End Sub

End Class
