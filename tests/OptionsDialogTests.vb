''' <summary>
''' Drives the status monitor's options dialog and its left/right pickers through the UI helpers.
''' Each test first sets stored settings and data files and restarts the program so that they are
''' read. It then registers a WhileModal action before clicking btnOptions, because that click does
''' not return until the dialog closes, and the action is what works and closes the dialog. The
''' first test checks that picker steps are stored and applied to the grid once the dialog closes,
''' and that reopening shows values stored in the meantime. The second checks stepping, wrapping,
''' held repeat and lookup by text, code and index.
''' </summary>
Public Class OptionsDialogTests

    ''' <summary>
    ''' Returns the six picker codes in the same order as the setting keys read back later, so one
    ''' expected array lines up with both.
    ''' </summary>
    Private Shared Function Codes(ByVal pD As EvdeNix.dlg_statMon) As String()
        Return {pD.lrFontSize._getCode, pD.lrColumns._getCode, pD.lrOrder._getCode, pD.lrNameOrder._getCode, pD.lrFN._getCode, pD.lrMN._getCode}
    End Function

    ''' <summary>
    ''' One press and release makes a single step; holding the button longer repeats it, as the
    ''' second test shows.
    ''' </summary>
    Private Shared Sub StepRight(ByVal pLR As EvdeNix.uc__LRList)
        Press(pLR.btnRight)
        Release(pLR.btnRight)
    End Sub

    <Fact>
    Public Sub OptionsStoreAndShowEachChangeAndOpenAgainOnTheStoredValues()
        Run(Sub()
                Settings("statmonfontsize", "10", "statmoncolcount", "4", "statmonsortbyrow", "1", "statmondispnameorder", "1", "statmondispfn", "1", "statmondispmn", "1")
                WriteData(StatusDisplayTests.People, {"legend|Y"})
                Dim _f = Restart()
                Dim _m = _f.pnlMon, _d = _m._dlg
                ' Scheduled before the click that opens the dialog, since that click blocks until
                ' the dialog is closed.
                WhileModal(Sub()
                               Assert.Equal({"10", "4", "1", "1", "1", "1"}, Codes(_d))
                               ' Each picker steps up by one (10 to 11, 4 to 5, and every 1 to 2),
                               ' giving the stored values checked after the dialog closes.
                               For Each _lr In {_d.lrFontSize, _d.lrColumns, _d.lrOrder, _d.lrNameOrder, _d.lrFN, _d.lrMN}
                                   StepRight(_lr)
                               Next
                               ' The dialog's pause button works the monitor's own timer, and its
                               ' Tag reads start while refresh is paused.
                               Click(_d.btnPause)
                               Assert.False(_m.Timer1.Enabled)
                               Assert.Equal("start", _d.btnPause.Tag)
                               Click(_d.btnPause)
                               Assert.True(_m.Timer1.Enabled)
                               Click(_d.btnClose)
                           End Sub)
                Click(_m.btnOptions)
                ' Close only dismisses the options, and the main form stays open, unlike Exit
                ' below.
                Assert.False(_f.IsDisposed)
                Assert.Equal({"11", "5", "2", "2", "2", "2"}, {"statmonfontsize", "statmoncolcount", "statmonsortbyrow", "statmondispnameorder", "statmondispfn", "statmondispmn"}.Select(Function(k) _f.R.read(k)).ToArray())
                Assert.Equal(11, _m.dg.Columns(0).DefaultCellStyle.Font.Size)
                Assert.Equal(5, _m.dg.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible))
                ' Column order, FLM, full names: the first column holds the first two people.
                Assert.Equal({"Robert Adams James ", "John Carter Paul ", Nothing, Nothing, Nothing}, StatusDisplayTests.Row(_m, 0))

                ' Changed in storage while the form runs; the reopened dialog shows 7, so it takes
                ' the stored values each time it opens.
                Settings("statmoncolcount", "7")
                WhileModal(Sub()
                               Assert.Equal({"11", "7", "2", "2", "2", "2"}, Codes(_d))
                               Click(_d.btnExit)
                           End Sub)
                Click(_m.btnOptions)
                Assert.True(_f.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub PickerStepsWrapsRepeatsWhileHeldAndFindsItsValues()
        Run(Sub()
                WriteData(StatusDisplayTests.People, {"legend|Y"})
                Dim _m = Restart().pnlMon
                Dim _lr = _m._dlg.lrNameOrder
                ' Direction and change events are counted here; the totals checked below show that
                ' the _setCode call added no change.
                Dim _lefts, _rights, _changes As Integer
                AddHandler _lr._selectLeft, Sub() _lefts += 1
                AddHandler _lr._selectRight, Sub() _rights += 1
                AddHandler _lr._selectChanged, Sub() _changes += 1
                WhileModal(Sub()
                               ' The entries are LFM, FLM and FML at indexes 0 to 2 with codes 1
                               ' to 3, so left from code 1 wraps to 3 and right wraps back to 1.
                               _lr._setCode("1")
                               Press(_lr.btnLeft)
                               Release(_lr.btnLeft)
                               Assert.Equal("3", _lr._getCode)
                               StepRight(_lr)
                               Assert.Equal("1", _lr._getCode)
                               Assert.Equal({1, 1, 2}, {_lefts, _rights, _changes})

                               ' Held for one second, the right arrow repeats several times, and
                               ' each step fires both a right and a change event; after release no
                               ' further steps arrive.
                               Press(_lr.btnRight)
                               Pump(1000)
                               Release(_lr.btnRight)
                               Dim _held As Integer = _rights
                               Assert.InRange(_held, 3, 12)
                               Assert.Equal(_lefts + _rights, _changes)
                               Pump(400)
                               Assert.Equal(_held, _rights)

                               ' Text lookup ignores surrounding spaces and case, and the entry's
                               ' own text is shown.
                               _lr._setText(" fml ")
                               Assert.Equal({"3", "FML"}, {_lr._getCode, _lr._getText})
                               Assert.Equal(2, _lr._getIdx)
                               ' Unknown text or code leaves the selection as it was.
                               _lr._setText("none")
                               _lr._setCode("9")
                               Assert.Equal("FML", _lr._getText)
                               _lr._selectNext()
                               Assert.Equal("LFM", _lr._getText)
                               _lr._setIndex(1)
                               Assert.Equal("FLM", _lr._getText)
                               ' An index past the end selects the first entry.
                               _lr._setIndex(7)
                               Assert.Equal("LFM", _lr._getText)
                               Assert.Equal(2, _lr._getMaxIdx)
                               Assert.Equal(3, _lr._itemCount)
                               ' Text that is in no entry: the left arrow selects the first one.
                               _lr.lText.Text = ""
                               Press(_lr.btnLeft)
                               Release(_lr.btnLeft)
                               Assert.Equal("LFM", _lr._getText)

                               _lr._initFont(12)
                               Assert.Equal(12, _lr.lText.Font.Size)
                               ' Cleared first so that the single captured message box is the one
                               ' from the rejected size.
                               Messages.Clear()
                               _lr._initFont(30)
                               Assert.Contains("Invalid font size: 30", Assert.Single(Messages))
                               Click(_m._dlg.btnClose)
                           End Sub)
                Click(_m.btnOptions)
            End Sub)
    End Sub

End Class
