Imports System.Diagnostics
Imports System.IO

Public Class HelperTests

    <Fact>
    Public Sub SettingsStoreWritesReadsAndChecksUnderTeam5Sd()
        Run(Sub()
                Dim R = Program.R
                Assert.True(R.write("t_text", "Abc"))
                ' Reads the raw registry value directly, so the stored text is checked without
                ' going through read.
                Assert.Equal("Abc", Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\TEAM5_SD", "t_text", Nothing))
                Assert.Equal("Abc", R.read("t_text"))
                ' An absent name is expected to read as an empty string rather than fail.
                Assert.Equal("", R.read("t_absent"))
                Dim _s As String = Nothing
                Assert.True(R.read("t_text", _s))
                Assert.Equal("Abc", _s)
                ' check is expected to ignore case and to need the whole text, so "Ab" against
                ' "Abc" fails.
                Assert.True(R.check("t_text", "aBC"))
                Assert.False(R.check("t_text", "Ab"))
                ' An absent name matches "", the same value read returns for it.
                Assert.True(R.check("t_absent", ""))

                R.write("t_int", "42")
                R.write("t_zero", "0")
                Dim _i As Integer
                Assert.True(R.read("t_int", _i))
                Assert.Equal(42, _i)
                ' A stored "0" is expected to count as a failed integer read, like non-numeric
                ' text.
                Assert.False(R.read("t_zero", _i))
                Assert.False(R.read("t_text", _i))
                ' After the failed read of "Abc", the integer is expected to be left at 0.
                Assert.Equal(0, _i)
                Assert.Equal(42, R.readInt("t_int"))
                Assert.Equal(0, R.readInt("t_text"))

                ' Mono lists a value written in this process only once it has saved the hive.
                Pump(20000, Function() R.readAllKeys().Contains("t_int"))
                Dim _keys As String() = {}, _vals As String() = {}
                R.readAllKeysAndValues(_keys, _vals)
                Assert.Equal("42", _vals(Array.IndexOf(_keys, "t_int")))
                ' The names from readAllKeysAndValues must match readAllKeys in the same order, so
                ' one index serves both arrays.
                Assert.Equal(_keys, R.readAllKeys())
            End Sub)
    End Sub

    <Fact>
    Public Sub DateStringsReadEachLengthAndRoundTrip()
        Run(Sub()
                Dim G = Program.G
                ' Six digits are yyMMdd with "20" put in front, so "26" becomes 2026 and the time
                ' is midnight.
                Assert.Equal(#3/5/2026#, G.dtsToDt("260305"))
                Assert.Equal(#3/5/2026#, G.dtsToDt("20260305"))
                Assert.Equal(#3/5/2026 2:30:15 PM#, G.dtsToDt("260305143015"))
                Assert.Equal(#3/5/2026 2:30:15 PM#, G.dtsToDt("20260305143015"))
                ' Text with both ":" and "-" goes to CDate, so this case depends on the current
                ' culture reading that form.
                Assert.Equal(#3/5/2026 2:30:15 PM#, G.dtsToDt("2026-03-05 14:30:15"))
                ' Seven characters match no case in dtsToDt, which then returns Date.MinValue.
                Assert.Equal(Date.MinValue, G.dtsToDt("2603051"))
                ' The right length but non-digits make CInt throw, and the catch gives
                ' Date.MinValue.
                Assert.Equal(Date.MinValue, G.dtsToDt("26ab05"))

                Assert.Equal("260305143015", G.dt_to_dts(#3/5/2026 2:30:15 PM#))
                Assert.Equal(#3/5/2026 2:30:15 PM#, G.dtsToDt(G.dt_to_dts(#3/5/2026 2:30:15 PM#)))
                ' Date.MinValue is raised to dtFirst, 1 Jan 2003 00:00:01, before formatting as
                ' yyMMddHHmmss.
                Assert.Equal("030101000001", G.dt_to_dts(Date.MinValue))
                ' Any date before dtFirst is raised to dtFirst, not just Date.MinValue.
                Assert.Equal(G.dtFirst, G.dtNull(#6/1/1999#))
                Assert.Equal(#1/1/2003 12:00:01 AM#, G.dtFirst)
                Assert.Equal(#3/5/2026 12:00:01 AM#, G.dt1201(#3/5/2026 2:30:15 PM#))
                Assert.Equal(#3/5/2026#, G.ds_to_d("260305"))
                ' ds_to_d falls back to dtFirst for a wrong length, and for text IsNumeric rejects
                ' on the next line.
                Assert.Equal(G.dtFirst, G.ds_to_d("2603"))
                Assert.Equal(G.dtFirst, G.ds_to_d("26x305"))
                Assert.Equal("20260305143015", G.ymdhms(#3/5/2026 2:30:15 PM#))
                ' The clock may pass a minute boundary between the two formats, so either the
                ' reading taken before or after is accepted.
                Dim _before As String = Now.ToString("dd-MMM-yyyy HH:mm tt")
                Assert.Contains(G.dtReport, {_before, Now.ToString("dd-MMM-yyyy HH:mm tt")})
            End Sub)
    End Sub

    <Fact>
    Public Sub ArraysAndTextHelpers()
        Run(Sub()
                Dim G = Program.G
                Dim _s As String() = Nothing
                G.aAdd(_s, "b")
                G.aAdd(_s, "a")
                ' aAdd starts a Nothing array empty and keeps the append order.
                Assert.Equal({"b", "a"}, _s)
                Dim _i As Integer() = Nothing
                G.aAddI(_i, 7)
                Assert.Equal({7}, _i)
                Dim _o As Object() = Nothing
                G.aAddO(_o, "x")
                Assert.Equal(New Object() {"x"}, _o)
                Dim _d As Date() = Nothing
                G.aAddDt(_d, #3/5/2026#)
                Assert.Equal({#3/5/2026#}, _d)
                Dim _copy As String() = {}
                ' aCopy resizes the target to the source length before copying, so starting from
                ' an empty array is fine.
                G.aCopy(_copy, _s)
                Assert.Equal(_s, _copy)

                Dim _dat As String() = {"nine", "ten", "one"}, _idx As String() = {"9", "10", "1"}
                G.arrayPairSort(_dat, _idx)
                ' The keys sort as text, so "10" comes before "9", and each data entry follows its
                ' key.
                Assert.Equal({"1", "10", "9"}, _idx)
                Assert.Equal({"one", "ten", "nine"}, _dat)
                Dim _mixed As String() = {"a", "b", "c", "d", "e"}
                G.arrayRandomize(_mixed)
                ' The shuffled order is random, so only the members are checked: arrayCompare
                ' sorts copies and ignores order.
                Assert.True(G.arrayCompare(_mixed, {"e", "d", "c", "b", "a"}))

                Assert.True(G.arrayCompare(New Integer() {3, 1}, New Integer() {1, 3}))
                ' Arrays of different length are unequal before any element is compared, because
                ' their upper bounds differ.
                Assert.False(G.arrayCompare(New Integer() {3, 1}, New Integer() {1, 3, 3}))
                Assert.True(G.arrayCompare(New Date() {#1/2/2026#, #1/1/2026#}, New Date() {#1/1/2026#, #1/2/2026#}))
                Assert.False(G.arrayCompare(New String() {"a"}, New String() {"b"}))
                ' Two Nothing arrays count as equal, while one Nothing and one array do not.
                Assert.True(G.arrayCompare(CType(Nothing, String()), CType(Nothing, String())))
                Assert.False(G.arrayCompare(New String() {"a"}, CType(Nothing, String())))

                ' Every element, the last too, is followed by "~".
                Assert.Equal("b~a~", G.arrayTostring(_s))
                Assert.Equal("", G.arrayTostring(New String() {}))
                Assert.Equal("one" & vbCrLf & "two", G.crlf("one^two"))
                Assert.Equal("---", G._fill("-", 3))
                For n As Integer = 1 To 20
                    ' _rand rounds ihi times a fraction and retries below ilow, so for 2 to 4 only
                    ' 2, 3 and 4 can come back.
                    Assert.InRange(G._rand(2, 4), 2, 4)
                Next
                Assert.Contains(" ", G.nameRand())
            End Sub)
    End Sub

    <Fact>
    Public Sub SerialFramingArrivesAtTheOtherEndOfThePort()
        Run(Sub()
                Dim G = Program.G
                ' ESC (27) and CR (13) frame the character codes, making the array two bytes
                ' longer than the text.
                Assert.Equal(New Byte() {27, 65, 66, 13}, G._SToB("AB"))
                Assert.Equal("AB", G._bToS(New Byte() {65, 66}))
                ' 0, 27, 123 and 13 fall outside 48 to 122 and are bracketed, while 65 and 122 are
                ' shown as characters.
                Assert.Equal("<0><27>Az<123><13>", G._bToSDebug(New Byte() {0, 27, 65, 122, 123, 13}))

                Dim _dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
                Directory.CreateDirectory(_dir)
                Dim _a As String = Path.Combine(_dir, "ttyA"), _b As String = Path.Combine(_dir, "ttyB")
                ' socat links two pseudo-terminals, so bytes written on one path arrive on the
                ' other.
                Dim _socat = Process.Start("socat", "pty,raw,echo=0,link=" & _a & " pty,raw,echo=0,link=" & _b)
                Dim _pa As IO.Ports.SerialPort = Nothing, _pb As IO.Ports.SerialPort = Nothing
                Try
                    ' socat creates the links after Process.Start returns, so the ports are opened
                    ' only once both paths exist.
                    Pump(5000, Function() File.Exists(_a) AndAlso File.Exists(_b))
                    Assert.True(G._portGet(_a, _pa))
                    ' A second _portGet on the same name closes the first port before opening a
                    ' new one, so the name is free again.
                    Assert.True(G._portGet(_a, _pa))
                    Assert.True(G._portGet(_b, _pb))
                    Assert.Equal(9600, _pa.BaudRate)
                    Dim _out As Byte() = G._SToB("AB")
                    _pa.Write(_out, 0, _out.Length)
                    Dim _in As New List(Of Byte)
                    Dim _end As Date = Now.AddSeconds(3)
                    ' With a 100 ms read timeout, ReadByte throws TimeoutException while nothing
                    ' has arrived, and the three-second deadline ends the loop.
                    Do While _in.Count < _out.Length AndAlso Now < _end
                        Try
                            _in.Add(CByte(_pb.ReadByte()))
                        Catch ex As TimeoutException
                        End Try
                    Loop
                    Assert.Equal(_out, _in.ToArray())

                    ' The failing call closes the old _pa before it tries the missing path, so
                    ' only _pb is left for the Finally block.
                    Dim _err = Assert.ThrowsAny(Of Exception)(Sub() G._portGet(Path.Combine(_dir, "ttyNone"), _pa))
                    Assert.StartsWith("Error opening port:", _err.Message)
                Finally
                    If _pb IsNot Nothing Then _pb.Close()
                    _socat.Kill()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub AddressesOfThisMachine()
        Run(Sub()
                Dim G = Program.G
                Dim _ips As String() = G._ips()
                Assert.NotEmpty(_ips)
                ' Only addresses whose text holds a dot are kept, which drops plain IPv6.
                Assert.All(_ips, Sub(ip) Assert.Contains(".", ip))
                Assert.Contains(G._ipFirst(), _ips)
                Assert.True(G._isIPValid(_ips(0)))
                Assert.False(G._isIPValid("no address"))
                ' Each part is padded to three digits and the trailing dot is cut off.
                Assert.Equal("127.000.000.001", G._ipFormat("127.0.0.1"))
                ' "x" makes CInt throw, and the catch returns the all-zero form instead of a
                ' partial one.
                Assert.Equal("000.000.000.000", G._ipFormat("1.x.3.4"))
            End Sub)
    End Sub

    <Fact>
    Public Sub PrintersListedWithTheDefault()
        Run(Sub()
                Dim G = Program.G
                Dim _list As String() = G._printerList()
                ' The test expects these two printers to be installed, the second being the
                ' default.
                Assert.Contains("evdenix_a", _list)
                Assert.Contains("evdenix_b", _list)
                Assert.Equal(_list.Length, G._printerCount())
                Assert.Equal("evdenix_b", G._printerDefault())
            End Sub)
    End Sub

    <Fact>
    Public Sub ClockSettingPassesTheTimeToSetLocalTime()
        Run(Sub()
                Dim _file As String = Path.GetTempFileName()
                ' The test expects the SetLocalTime call to write the time it receives to the file
                ' this variable names.
                Environment.SetEnvironmentVariable("SETLOCALTIME_FILE", _file)
                ' The leap day and the 250 ms check that every SYSTEMTIME field, milliseconds
                ' included, is carried over.
                Assert.True(Program.G._timeSet(New Date(2028, 2, 29, 23, 59, 58, 250)))
                Assert.Equal("2028-02-29 23:59:58.250", File.ReadAllText(_file).Trim())
            End Sub)
    End Sub

    <Fact>
    Public Sub MessageRecordsReadIdMessageSenderAndViewed()
        Run(Sub()
                ' The first 12 characters of the id, "260305143015", are read as yyMMddHHmmss for
                ' the date.
                Dim _m As New EvdeNix._cMsg("260305143015-7|Hello^there|Ann|True")
                Assert.Equal("260305143015-7", _m.id)
                Assert.Equal(#3/5/2026 2:30:15 PM#.ToString("ddd, d-MMM  h:mm tt"), _m.dt)
                Assert.Equal("Hello" & vbCrLf & "there", _m.msg)
                Assert.Equal("Ann", _m.from)
                Assert.Equal("Viewed", _m.viewed)
                ' "maybe" does not convert to Boolean, so the catch leaves the message unviewed.
                Assert.Equal("New", New EvdeNix._cMsg("260305143015|Hi|Ann|maybe").viewed)
                ' The text is under 10 characters, so the constructor exits early and every field
                ' keeps its default.
                Dim _short As New EvdeNix._cMsg("1|Hi|Ann")
                Assert.Equal({"", "", "New"}, {_short.id, _short.msg, _short.viewed})
            End Sub)
    End Sub

    <Fact>
    Public Sub WorkDayEntryTakesItsDateFromADateString()
        Run(Sub()
                ' The test expects the 12-character string to be read as yyMMddHHmmss.
                Dim _w As New EvdeNix._cWorkDay("260305143000", "Standup")
                Assert.Equal(#3/5/2026 2:30:00 PM#, _w._date)
                Assert.Equal(#3/5/2026 2:30:00 PM#.ToString("h tt"), _w.hr)
                Assert.Equal("Standup", _w.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub PasswordsAndPinsBothWays()
        Run(Sub()
                Dim C = Program.C, CR = Program.CR
                Dim _enc As String = C.pw_enc("Secret42")
                Assert.NotEqual("Secret42", _enc)
                Assert.Equal("Secret42", C.pw_dec(_enc))
                Assert.False(C.pw_chars("bad-pw"))
                Assert.Equal("", C.pw_enc("bad-pw"))
                Assert.Equal("", C.pw_enc(New String("x"c, 51)))
                ' Different keys are expected to give different output for the same text.
                Assert.NotEqual(New EvdeNix._cCrypt("abc").encrypt("plain text"), New EvdeNix._cCrypt("xyz").encrypt("plain text"))
                Assert.Equal("plain text", C.decrypt(C.encrypt("plain text")))
                Assert.DoesNotContain(":", C.randFill(50))

                _enc = CR.pw_enc("Secret42")
                Assert.Equal(22, _enc.Length)
                Assert.Equal("Secret42", CR.pw_dec(_enc))
                Assert.Equal("", CR.pw_enc(New String("x"c, 21)))
                Assert.Equal("", CR.pw_dec("short"))
                Assert.Equal("4096", CR.pin_dec(CR.pin_enc("4096")))
                Assert.Equal(CR.pin_enc("0000"), CR.pin_enc("12a4"))
                Assert.Equal(CR.pin_enc("0000"), CR.pin_enc("1.23"))
                Assert.Equal("0000", CR.pin_dec("12345"))
                Assert.Matches("^[0-9A-Z]*$", CR.randFill(30))
                For n As Integer = 1 To 20
                    Assert.InRange(C.rand(5, 9), 5, 9)
                    Assert.InRange(CR.rand(5L, 9L), 5L, 9L)
                Next
            End Sub)
    End Sub

End Class
