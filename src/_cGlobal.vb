''' <summary>
''' Gathers general helpers in one instance: setting the system clock, listing printers, opening a
''' serial port, framing bytes for that port, parsing and formatting timestamps, reading local IPv4
''' addresses, and growing, sorting, shuffling and comparing arrays. The timestamp helpers pair up:
''' dt_to_dts writes 12-digit yyMMddHHmmss text that dtsToDt reads back, and dtFirst is the floor
''' that dtNull and ds_to_d fall back to. _rand and everything built on it share the one autoRand
''' generator, and the IP helpers share the ips field, which _ipsGet rebuilds on every call. _cMsg
''' turns one pipe-delimited record into a message whose properties return display text.
''' </summary>
Public Class _cGlobal
    ''' <summary>
    ''' Seeded from the current millisecond, so the seed is one of only 1000 values, 0 to 999.
    ''' </summary>
    Public autoRand As New Random(Now.Millisecond)
    ''' <summary>
    ''' Has no body of its own; DllImport routes each call to the kernel32 export of exactly this
    ''' name, and a nonzero result means the clock was set.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("kernel32", ExactSpelling:=True, _
    CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Private Shared Function SetLocalTime(ByVal lpSystemTime As SYSTEMTIME) As Integer
        ' Parameters:
        '    lpSystemTime = SYSTEMTIME structure to be set.  Must be
        '                   a valid SYSTEMTIME.
        ' Return Values:
        '    Integer -- Nonzero indicates success; false indicates failure. 
    End Function

    Public Function _timeSet(ByVal pDT As Date) As Boolean

        ' Copies each Date part into the native structure field by field; the values are taken as
        ' local time, not UTC.
        Dim newTime As New SYSTEMTIME
        newTime.Year = pDT.Year
        newTime.Month = pDT.Month
        newTime.DayOfWeek = pDT.DayOfWeek
        newTime.Day = pDT.Day
        newTime.Hour = pDT.Hour
        newTime.Minute = pDT.Minute
        newTime.Second = pDT.Second
        newTime.Milliseconds = pDT.Millisecond
        Try
            ' A marshalling or call failure lands in the Catch, so callers only ever see True or
            ' False.
            Return SetLocalTime(newTime) > 0
        Catch ex As Exception
            Return False
        End Try

    End Function

    Function _printerCount() As Integer
        Try
            ' Any failure while enumerating printers is reported as a count of 0.
            Return System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count
        Catch
        End Try
        Return 0
    End Function

    Function _printerList() As String()
        Dim q() As String = {}
        Try
            For i As Integer = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
                ' Grows the array by one slot per printer, so if enumeration fails partway the
                ' names gathered so far are still returned.
                ReDim Preserve q(q.Length)
                q(q.Length - 1) = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(i)
            Next
        Catch ex As Exception
        End Try
        Return q
    End Function

    Public Function _printerDefault() As String
        Try
            ' One PrintDocument is reused: each installed name is assigned in turn until its
            ' settings report being the default; "" means none matched or enumeration failed.
            Dim q As New System.Drawing.Printing.PrintDocument
            For i As Integer = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
                q.PrinterSettings.PrinterName = System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(i)
                If q.PrinterSettings.IsDefaultPrinter Then
                    Return System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(i)
                End If
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    Public Function crlf(ByVal pS As String) As String
        ' Turns each "^" into a line break, so "a^b" becomes two lines; _cMsg uses this on the
        ' message body.
        Return pS.Replace("^", vbCrLf)
    End Function

    Public Function _rand(ByVal ilow As Integer, ByVal ihi As Integer) As Integer
        ' Starts ten below the range so the loop body always runs at least once.
        Dim q As Integer = ilow - 10
        ' Every call draws from the one generator, so back-to-back calls give different numbers.
        While (q < ilow) Or q > ihi
            ' The draw spans 0 up to ihi and the Integer assignment rounds it; values below ilow
            ' are thrown away and redrawn, so ilow must not exceed ihi, and a negative ilow never
            ' yields a negative result.
            q = ihi * autoRand.NextDouble
        End While
        Return q
    End Function

    Public Function _portGet(ByVal pPort As String, ByRef pSP As System.IO.Ports.SerialPort) As Boolean
        Try
            ' Closes any port the caller already held; errors, including a Nothing port, are
            ' ignored so a fresh port can still be made.
            pSP.Close()
        Catch ex As Exception
        End Try

        Try
            ' Replaces the caller's variable through ByRef, so the old object is no longer
            ' reachable from it.
            pSP = New System.IO.Ports.SerialPort(pPort)
        Catch ex As Exception
            Throw New Exception("Error opening port:" & vbCrLf & ex.Message)
        End Try

        Try
            ' Fixed line settings of 9600 baud, 8 data bits, no parity, one stop bit, with a 1000
            ' ms write timeout and a 100 ms read timeout.
            pSP.WriteTimeout = 1000
            pSP.BaudRate = 9600
            pSP.Parity = IO.Ports.Parity.None
            pSP.DataBits = 8
            pSP.StopBits = IO.Ports.StopBits.One
            pSP.ReadTimeout = 100
            pSP.Open()
        Catch ex As Exception
            Try
                ' Closes the half-set-up port before rethrowing, so a failed open leaves nothing
                ' held open.
                pSP.Close()
            Catch ex1 As Exception
            End Try
            Throw New Exception("Error opening port:" & vbCrLf & ex.Message)
        End Try
        ' Failures surface only as exceptions; this method never returns False.
        Return True
    End Function

    Function _SToB(ByVal pS As String) As Byte()
        ' Two extra slots hold the framing bytes, so "AB" becomes {27, 65, 66, 13}: ESC, the
        ' characters, then CR.
        Dim bs(0 To pS.Length + 1) As Byte
        bs(0) = 27
        For i As Integer = 0 To pS.Length - 1
            bs(i + 1) = Asc(pS.Chars(i))
        Next
        bs(pS.Length + 1) = 13
        Return bs
    End Function

    Function _bToS(ByVal pB() As Byte) As String
        Dim s As String = ""
        Try
            For i As Integer = 0 To pB.Length - 1
                ' Maps each byte straight to its character with no framing removed, the reverse of
                ' the middle part of _SToB.
                s = s & Chr(pB(i))
            Next
        Catch ex As Exception
        End Try
        Return s
    End Function

    ''' <summary>
    ''' Bytes 48 to 122 are shown as characters and 0 to 47 and 123 to 255 as &lt;n&gt;, so
    ''' {27,65,13} gives "&lt;27&gt;A&lt;13&gt;".
    ''' </summary>
    Function _bToSDebug(ByVal pB() As Byte) As String
        Dim s As String = ""
        Try
            For i As Integer = 0 To pB.Length - 1
                Select Case pB(i)
                    Case 0 To 47, 123 To 255
                        s = s & "<" & pB(i).ToString & ">"
                    Case 48 To 122
                        s = s & Chr(pB(i))
                End Select
            Next
        Catch ex As Exception
        End Try
        Return s
    End Function

    Function dt1201(ByVal pDate As Date) As Date
        ' Keeps the calendar day and sets the time to one second past midnight, the same time of
        ' day dtFirst uses.
        Return New Date(pDate.Year, pDate.Month, pDate.Day, 0, 0, 1)
    End Function

    Function dtFirst() As Date
        Return New Date(2003, 1, 1, 0, 0, 1)
    End Function

    Function dtsToDt(ByVal pS As String) As Date
        Try
            ' Text with both ":" and "-" is left to CDate; everything else is treated as a run of
            ' digits.
            If pS.Contains(":") And pS.Contains("-") Then
                Return CDate(pS)
            End If
            ' Lengths 6 and 12 use a two-digit year with "20" prefixed ("99" becomes 2099), 8 and
            ' 14 a four-digit year; the short forms give midnight. Any other length leaves the
            ' Select without a Return, so the function yields the default Date, which equals
            ' Date.MinValue, the same value bad digits produce through the Catch.
            Select Case pS.Length
                Case 6 : Return New Date(CInt("20" & Mid(pS, 1, 2)), CInt(Mid(pS, 3, 2)), CInt(Mid(pS, 5, 2)), 0, 0, 0)
                Case 8 : Return New Date(CInt(Mid(pS, 1, 4)), CInt(Mid(pS, 5, 2)), CInt(Mid(pS, 7, 2)), 0, 0, 0)
                Case 12 : Return New Date(CInt("20" & Mid(pS, 1, 2)), CInt(Mid(pS, 3, 2)), CInt(Mid(pS, 5, 2)), CInt(Mid(pS, 7, 2)), CInt(Mid(pS, 9, 2)), CInt(Mid(pS, 11, 2)))
                Case 14 : Return New Date(CInt(Mid(pS, 1, 4)), CInt(Mid(pS, 5, 2)), CInt(Mid(pS, 7, 2)), CInt(Mid(pS, 9, 2)), CInt(Mid(pS, 11, 2)), CInt(Mid(pS, 13, 2)))
            End Select
        Catch ex As Exception
            Return Date.MinValue
        End Try
    End Function

    Function dtReport() As String
        Return Now.ToString("dd-MMM-yyyy HH:mm tt")
    End Function

    Function dt_to_dts(ByVal pDT As Date) As String
        ' Clamps to the floor first, then writes the 12-character form that dtsToDt's length-12
        ' case reads back.
        Return dtNull(pDT).ToString("yyMMddHHmmss")
    End Function

    Function dtNull(ByVal pDT As Date) As Date
        ' Date.MinValue and anything before dtFirst both collapse to dtFirst, so stored dates
        ' never fall below that floor.
        If pDT = Date.MinValue Then Return dtFirst()
        If pDT < dtFirst() Then Return dtFirst()
        Return pDT
    End Function

    Function ds_to_d(ByVal pDs As String) As Date
        ' Only six digits in yyMMdd form are accepted; other input gives dtFirst, but a numeric
        ' string with an impossible month or day still throws from the Date constructor.
        If pDs.Length <> 6 Then
            Return dtFirst()
        End If
        If Not IsNumeric(pDs) Then
            Return dtFirst()
        End If

        Return New Date(CInt("20" & Left(pDs, 2)), CInt(Mid(pDs, 3, 2)), CInt(Right(pDs, 2)), 0, 0, 0)
    End Function

    Function ymdhms(ByVal pdt As Date) As String
        ' Produces the 14-digit form that dtsToDt's length-14 case reads back.
        Return pdt.ToString("yyyyMMddHHmmss")
    End Function

    Public ips As String() = {}
    Function _isIPValid(ByVal pIP As String) As Boolean
        Try
            If Not _ipsGet() Then Return False
            Return Array.IndexOf(ips, pIP) > -1
        Catch ex As Exception
        End Try
        Return False
    End Function

    Function _ips() As String()
        _ipsGet()
        Return ips
    End Function

    Function _ipFirst() As String
        Dim q As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName)
        Dim ip As Net.IPAddress
        For Each ip In q.AddressList
            ' Keeps the first address whose text contains a dot, which dotted IPv4 text does and
            ' colon-only IPv6 text does not.
            If ip.ToString.Contains(".") Then
                Return ip.ToString
            End If
        Next
        Return ""
    End Function

    Function _ipsGet() As Boolean
        ' Cleared before the lookup, so a failed DNS query leaves ips empty and the method returns
        ' False.
        ips = {}
        Try
            Dim q As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName)
            Dim ip As Net.IPAddress
            For Each ip In q.AddressList
                If ip.ToString.Contains(".") Then
                    aAdd(ips, ip.ToString)
                End If
            Next
        Catch ex As Exception
        End Try
        Return ips.Length > 0
    End Function

    Function _ipFormat(ByVal pS As String) As String
        Dim q As String = ""
        Try
            For Each s As String In pS.Split(".")
                q = q & CInt(s).ToString("000") & "."
            Next
            q = Mid(q, 1, q.Length - 1)
        Catch ex As Exception
            ' Any part that CInt cannot read, including empty input, gives this all-zero form.
            q = "000.000.000.000"
        End Try
        Return q
    End Function

    Function _fill(ByVal pChar As String, ByVal pLen As Integer) As String
        Dim q As String = ""

        ' A pLen of zero or less returns "", and a multi-character pChar is repeated whole.
        For i As Integer = 1 To pLen
            q = q & pChar
        Next
        Return q
    End Function

    Sub aCopy(ByRef pATo As String(), ByRef pAFrom As String())

        ' Resizes the target to the source's length; an empty source gives an empty target.
        ReDim pATo(0 To pAFrom.Length - 1)
        For i As Integer = 0 To pAFrom.Length - 1
            pATo(i) = pAFrom(i)
        Next
    End Sub

    Sub arrayPairSort(ByRef aDat As String(), ByRef aIdx As String())
        Dim q() As String = {}
        ReDim q(0 To aIdx.Length - 1)
        For i As Integer = 0 To aIdx.Length - 1
            ' Joins key and value with "~" so one string sort orders both arrays together; neither
            ' may contain "~", and aDat must be at least as long as aIdx.
            q(i) = aIdx(i) & "~" & aDat(i)
        Next
        ' Sorts as text, so key "10" comes before "9", and equal keys are ordered by their values.
        Array.Sort(q)
        For i As Integer = 0 To aIdx.Length - 1
            aIdx(i) = q(i).Split("~")(0)
            aDat(i) = q(i).Split("~")(1)
        Next
    End Sub

    Sub arrayRandomize(ByRef pS As String())
        Dim q() As String = {}
        ReDim q(0 To pS.Length - 1)
        For i As Integer = 0 To pS.Length - 1
            ' Gives every element a random key from 1 to 999999; sorting by these keys shuffles pS
            ' in place, and repeated keys fall back to ordering by value.
            q(i) = _rand(1, 999999).ToString
        Next
        arrayPairSort(pS, q)
    End Sub

    Sub aAddO(ByRef pOs() As Object, ByVal pO As Object)
        If pOs Is Nothing Then
            ' A Nothing array becomes an empty one so the next ReDim can grow it; the same pattern
            ' holds in the three add helpers below.
            ReDim pOs(-1)
        End If
        ' Each add copies the whole array into one slot more, so building n items this way costs
        ' work that grows with n squared.
        ReDim Preserve pOs(0 To pOs.Length)
        pOs(pOs.Length - 1) = pO
    End Sub

    Sub aAddI(ByRef pIs() As Integer, ByVal pI As Integer)
        If pIs Is Nothing Then
            ReDim pIs(-1)
        End If
        ReDim Preserve pIs(0 To pIs.Length)
        pIs(pIs.Length - 1) = pI
    End Sub

    Sub aAddDt(ByRef dts() As Date, ByVal dt As Date)
        If dts Is Nothing Then
            ReDim dts(-1)
        End If
        ReDim Preserve dts(0 To dts.Length)
        dts(dts.Length - 1) = dt
    End Sub

    Sub aAdd(ByRef s() As String, ByVal str As String)
        If s Is Nothing Then
            ReDim s(-1)
        End If
        ReDim Preserve s(0 To s.Length)
        s(s.Length - 1) = str
    End Sub

    Function arrayCompare(ByVal A() As System.DateTime, ByVal B() As System.DateTime) As Boolean
        Dim SortedA() As DateTime
        Dim SortedB() As DateTime

        Try
            ' Two Nothing arrays count as equal, but one Nothing against any array, even an empty
            ' one, does not.
            If A Is Nothing And B Is Nothing Then
                Return True
            ElseIf A Is Nothing Then
                Return False
            ElseIf B Is Nothing Then
                Return False
            End If

            If UBound(A) <> UBound(B) Then
                Return False
            End If

            ' Sorts copies so the caller's arrays keep their order; the result is equality
            ' ignoring order, so {1,2,2} matches {2,1,2} but not {1,2}.
            ReDim SortedA(UBound(A))
            Array.Copy(A, SortedA, A.Length)
            ReDim SortedB(UBound(B))
            Array.Copy(B, SortedB, B.Length)

            Array.Sort(SortedA)
            Array.Sort(SortedB)

            For i As Integer = 0 To UBound(SortedA)
                If SortedA(i) <> SortedB(i) Then
                    Return False
                End If
            Next
        Catch
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Same order-ignoring comparison as the DateTime overload, for integers.
    ''' </summary>
    Public Function arrayCompare(ByVal A() As Integer, ByVal B() As Integer) As Boolean
        Dim SortedA() As Integer
        Dim SortedB() As Integer

        Try
            If A Is Nothing And B Is Nothing Then
                Return True
            ElseIf A Is Nothing Then
                Return False
            ElseIf B Is Nothing Then
                Return False
            End If

            If UBound(A) <> UBound(B) Then
                Return False
            End If

            ReDim SortedA(UBound(A))
            Array.Copy(A, SortedA, A.Length)
            ReDim SortedB(UBound(B))
            Array.Copy(B, SortedB, B.Length)

            Array.Sort(SortedA)
            Array.Sort(SortedB)

            For i As Integer = 0 To UBound(SortedA)
                If SortedA(i) <> SortedB(i) Then
                    Return False
                End If
            Next
        Catch
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Same order-ignoring comparison for strings, using the language's default string comparison.
    ''' </summary>
    Function arrayCompare(ByVal A As String(), ByVal B As String()) As Boolean
        Dim SortedA() As String
        Dim SortedB() As String

        Try
            If A Is Nothing And B Is Nothing Then
                Return True
            ElseIf A Is Nothing Then
                Return False
            ElseIf B Is Nothing Then
                Return False
            End If

            If UBound(A) <> UBound(B) Then
                Return False
            End If

            ReDim SortedA(UBound(A))
            Array.Copy(A, SortedA, A.Length)
            ReDim SortedB(UBound(B))
            Array.Copy(B, SortedB, B.Length)


            Array.Sort(SortedA)
            Array.Sort(SortedB)

            For i As Integer = 0 To UBound(SortedA)
                If SortedA(i) <> SortedB(i) Then
                    Return False
                End If
            Next
        Catch
            Return False
        End Try

        Return True
    End Function

    Function arrayTostring(ByRef ary As String()) As String
        Dim q As String

        If ary Is Nothing Then
            Return ""
        End If
        If ary.Length < 1 Then
            Return ""
        End If
        q = ""
        For Each s As String In ary
            ' Every element, the last included, is followed by "~", so {"a","b"} gives "a~b~".
            q = q & s & "~"
        Next
        Return q
    End Function

    Function nameRand() As String
        Dim aNames() As String = {"Robert Abbott", "James Acevedo", "John Acosta", "Michael Adams B", "David Adkins", "William Aguilar", "Richard Aguirre", "Mary Albert", "Donald Alexander", "Thomas Alford"}

        ' _rand(0, 9) draws an index covering all ten names.
        Return aNames(_rand(0, aNames.Length - 1))
    End Function

End Class

''' <summary>
''' Fields default so a record with missing parts still yields a usable message; the Object-typed
''' properties return display text, with dt formatting the stored date and viewed giving "New" or
''' "Viewed".
''' </summary>
Public Class _cMsg
    Public _id As String = ""
    Public _dt As Date = Now
    Public _from As String = ""
    Public _viewed As Boolean = False
    Public _msg As String = ""
    Dim s As String() = {}
    Public Sub New(ByVal p As String)
        ' Input shorter than 10 characters is skipped, leaving every field at its default.
        If p.Length < 10 Then
            Exit Sub
        End If
        ' Fields are read by position: id, message, sender, viewed flag; each read sits in its own
        ' Try, so a missing trailing field keeps its default.
        s = p.Split("|")
        Try
            _id = s(0)
        Catch ex As Exception
        End Try
        Try
            ' The first 12 characters of the id are parsed as yyMMddHHmmss; an id of only 6
            ' characters gives that day at midnight, and other lengths give Date.MinValue.
            _dt = F.G.dtsToDt(Mid(_id, 1, 12))
        Catch ex As Exception
        End Try
        Try
            _msg = F.G.crlf(s(1))
        Catch ex As Exception
        End Try
        Try
            _from = s(2)
        Catch ex As Exception
        End Try
        Try
            ' Converts the text to Boolean, so only text the language reads as a Boolean is
            ' accepted; anything else, or a missing field, leaves the message unviewed.
            _viewed = s(3)
        Catch ex As Exception
            _viewed = False
        End Try
    End Sub

    Public Property id() As Object
        Get
            Return _id
        End Get
        Set(ByVal value As Object)
            _id = value
        End Set
    End Property

    Public Property dt() As Object
        Get
            ' Reads as a formatted string while the setter expects a Date, so the value read back
            ' cannot be assigned back as it is.
            Return _dt.ToString("ddd, d-MMM  h:mm tt")
        End Get
        Set(ByVal value As Object)
            _dt = value
        End Set
    End Property

    Public Property from() As Object
        Get
            Return _from
        End Get
        Set(ByVal value As Object)
            _from = value
        End Set
    End Property

    Public Property viewed() As Object
        Get
            Return IIf(_viewed, "Viewed", "New")
        End Get
        Set(ByVal value As Object)
            _viewed = value
        End Set
    End Property

    Public Property msg() As Object
        Get
            Return _msg
        End Get
        Set(ByVal value As Object)
            _msg = value
        End Set
    End Property

    Public Property msgTitle() As Object
        Get
            ' Always returns the same text, and the setter discards what it is given.
            Return "msg title"
        End Get
        Set(ByVal value As Object)

        End Set
    End Property
End Class
