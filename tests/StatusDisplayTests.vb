Imports System.IO

''' <summary>
''' Checks the status display's start-up size, grid layout, title, legend and footer, and how it
''' handles bad stored settings, changed or missing data files, pause, close and the clock.
''' </summary>
Public Class StatusDisplayTests
    ''' <summary>
    ''' Each line holds a status and the last, first and middle names; WriteFile turns the bars into
    ''' tabs, and a FAILED person's cell is drawn red.
    ''' </summary>
    Public Shared ReadOnly People As String() = {"PASSED|Adams|Robert|James", "FAILED|Baker|Mary|Ann", "NOT TESTED|Carter|John|Paul", "NOT TESTED|Davis|Linda|Mae"}
    ''' <summary>
    ''' A shift start and end given in 24-hour form appear in the title as 10:00 PM - 6:30 AM.
    ''' </summary>
    Private Shared ReadOnly Pref As String() = {"legend|Y", "shift_name|Night", "shift_start|22:00", "shift_end|6:30"}

    ''' <summary>
    ''' Reads one grid row across the first _colCount columns; empty cells come back as Nothing.
    ''' </summary>
    Public Shared Function Row(ByVal pM As EvdeNix.uc_statusMonitor, ByVal pRow As Integer) As String()
        Return Enumerable.Range(0, pM._colCount).Select(Function(c) CStr(pM.dg.Item(c, pRow).Value)).ToArray()
    End Function

    <Fact>
    Public Sub StartOpensBorderlessAtTheStoredSize()
        Run(Sub()
                WriteData(People, Pref)
                ' Empty size settings fall back to 1024 by 600, and those values are then written
                ' back to storage.
                Settings("appWidth", "", "appHeight", "")
                Dim _f = Restart()
                Assert.Equal(FormBorderStyle.None, _f.FormBorderStyle)
                Assert.Equal(New Size(1024, 600), _f.Size)
                Assert.Equal("1024", _f.R.read("appWidth"))
                Assert.Equal("600", _f.R.read("appHeight"))

                Settings("appWidth", "800", "appHeight", "480")
                Assert.Equal(New Size(800, 480), Restart().Size)
            End Sub)
    End Sub

    <Fact>
    Public Sub StatusDisplayLaysOutTheNamesTitleLegendAndFooter()
        Run(Sub()
                ' Name order 2 is FLM, first name 1 gives the initial and middle name 0 leaves it
                ' out, so Robert Adams James shows as "R Adams " with a trailing space.
                Settings("statmonfontsize", "10", "statmoncolcount", "3", "statmonsortbyrow", "1", "statmondispnameorder", "2", "statmondispfn", "1", "statmondispmn", "0")
                WriteData(People, Pref)
                Dim _m = Restart().pnlMon
                Assert.Equal(3, _m.dg.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible))
                ' With row order and three columns, the first three people fill row 0 and Davis
                ' starts row 1.
                Assert.Equal({"R Adams ", "M Baker ", "J Carter "}, Row(_m, 0))
                Assert.Equal({"L Davis ", Nothing, Nothing}, Row(_m, 1))
                Assert.Equal(Color.Red, _m.dg.Rows(0).Cells(1).Style.ForeColor)
                Assert.NotEqual(Color.Red, _m.dg.Rows(0).Cells(0).Style.ForeColor)
                Assert.Equal("Night   10:00 PM - 6:30 AM", _m.lTitle.Text)
                Assert.True(_m.pnlLegend.Visible)
                Assert.Equal("Total:  4", _m.lTotal.Text)
                Assert.StartsWith("Last Update Time: " & Now.ToString("dd-MMM-yyyy"), _m.lLastUpdate.Text)
                Assert.Equal("V 6.0.02", _m.lVer.Text)

                ' Column order; the preference file's name settings win over the stored ones.
                Settings("statmonsortbyrow", "2")
                ' With column order and three columns, four people need two rows, so the columns
                ' fill top to bottom: Adams and Baker in column 0, Carter and Davis in column 1,
                ' and column 2 empty.
                WriteData(People, {"legend|N", "name_order|FML", "name_fn|NONE", "name_mn|FULL"})
                _m = Restart().pnlMon
                Assert.Equal({"James Adams ", "Paul Carter ", Nothing}, Row(_m, 0))
                Assert.Equal({"Ann Baker ", "Mae Davis ", Nothing}, Row(_m, 1))
                Assert.Equal(Color.Red, _m.dg.Rows(1).Cells(0).Style.ForeColor)
                ' With no shift name in the preference file, the title is empty.
                Assert.Equal("", _m.lTitle.Text)
                Assert.False(_m.pnlLegend.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub StoredSettingsOutOfRangeFallBackAndAreStored()
        Run(Sub()
                ' A non-numeric font size, a column count of 2 and an unknown order each fall
                ' back, to 20, 4 and row order, and each fallback is written to storage.
                Settings("statmonfontsize", "big", "statmoncolcount", "2", "statmonsortbyrow", "x")
                WriteData(People, Pref)
                Dim _f = Restart()
                Assert.Equal("20", _f.R.read("statmonfontsize"))
                Assert.Equal("4", _f.R.read("statmoncolcount"))
                Assert.Equal("1", _f.R.read("statmonsortbyrow"))
                Assert.Equal(4, _f.pnlMon._colCount)
                Assert.True(_f.pnlMon._sortByRow)
            End Sub)
    End Sub

    <Fact>
    Public Sub EitherFileChangingReloadsBoth()
        Run(Sub()
                WriteData(People, Pref)
                Dim _m = Restart().pnlMon
                ' WriteFile sets a later write time on every call, so successive writes carry
                ' distinct times even within one second.
                WriteFile("statmon_user.txt", People.Concat({"FAILED|Evans|Thomas|Lee"}).ToArray())
                Pump(3000, Function() _m.lTotal.Text = "Total:  5")
                Assert.Equal("Total:  5", _m.lTotal.Text)
                WriteFile("statmon_pref.txt", {"shift_name|Day"})
                ' A preference file with only a shift name gives a title of just that name.
                Pump(3000, Function() _m.lTitle.Text = "Day")
                Assert.Equal("Day", _m.lTitle.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AMissingDataFileIsNamedAndTheWindowCloses()
        Run(Sub()
                Try
                    WriteData(People, Pref)
                    ' Without the preference file, start-up shows one message naming it, and the
                    ' form is already disposed when Restart returns.
                    File.Delete(Path.Combine(DataDir, "statmon_pref.txt"))
                    Messages.Clear()
                    Assert.True(Restart().IsDisposed)
                    Assert.Contains("Unable to locate data file", Assert.Single(Messages))
                    Assert.Contains("statmon_pref.txt", Messages(0))

                    ' The people file going missing while the display runs.
                    WriteData(People, Pref)
                    Dim _f = Restart()
                    Messages.Clear()
                    File.Delete(Path.Combine(DataDir, "statmon_user.txt"))
                    ' A data file deleted while the display runs closes the form within four
                    ' seconds, and the message names the missing file.
                    Pump(4000, Function() _f.IsDisposed)
                    Assert.True(_f.IsDisposed)
                    Assert.Contains("statmon_user.txt", Messages(0))

                    ' The preference file going missing while the display runs.
                    WriteData(People, Pref)
                    _f = Restart()
                    Messages.Clear()
                    File.Delete(Path.Combine(DataDir, "statmon_pref.txt"))
                    Pump(4000, Function() _f.IsDisposed)
                    Assert.True(_f.IsDisposed)
                    Assert.Contains("statmon_pref.txt", Messages(0))
                Finally
                    ' Restores both files so that later tests start from the usual data, even if
                    ' an assertion failed.
                    WriteData(People, Pref)
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub PauseStopsTheRefreshAndResumeStartsIt()
        Run(Sub()
                WriteData(People, Pref)
                Dim _m = Restart().pnlMon
                Click(_m.btnPause)
                Assert.False(_m.Timer1.Enabled)
                Assert.Same(_m.imgStart, _m.btnPause.Image)
                ' Pausing on the panel also updates the options dialog's pause button, whose Tag
                ' reads start while paused.
                Assert.Equal("start", _m._dlg.btnPause.Tag)
                WriteFile("statmon_user.txt", People.Take(3).ToArray())
                ' While paused, the three-person file is not loaded, so the total stays at 4.
                Pump(1500)
                Assert.Equal("Total:  4", _m.lTotal.Text)

                Click(_m.btnPause)
                Assert.Same(_m.imgPause, _m.btnPause.Image)
                Assert.Equal("pause", _m._dlg.btnPause.Tag)
                ' After resuming, the reload brings the new total within three seconds.
                Pump(3000, Function() _m.lTotal.Text = "Total:  3")
                Assert.Equal("Total:  3", _m.lTotal.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CloseEndsTheProgram()
        Run(Sub()
                WriteData(People, Pref)
                Dim _f = Restart()
                Click(_f.pnlMon.btnClose)
                Assert.True(_f.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClockShowsTheTimeAndKeepsItCurrent()
        Run(Sub()
                WriteData(People, Pref)
                Dim _tod = Restart().pnlMon.Uc__tod1
                ' Parses the shown time in 12-hour form and accepts it if it is within three
                ' seconds of now.
                Dim _near = Function() Math.Abs((Date.ParseExact(_tod.lTime.Text, "h:mm:ss tt", Nothing).TimeOfDay - Now.TimeOfDay).TotalSeconds) < 3
                Assert.True(_near())
                Assert.Equal(Color.White, _tod.lTime.ForeColor)
                ' Blanking the label and then waiting shows that the clock writes it again within
                ' 2.5 seconds.
                _tod.lTime.Text = ""
                Pump(2500, Function() _tod.lTime.Text <> "")
                Assert.True(_near())
            End Sub)
    End Sub

End Class
