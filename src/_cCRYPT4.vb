Option Explicit On

Public Class _cCRYPT4
    Dim is_key As String = ""
    Dim is_raw As String = "", is_encrypted As String = ""
    Dim autoRand As System.Random = New System.Random
    Private ReadOnly cryptoRand As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
    Private Function nextUnit() As Double
        'Returns a value in [0, 1) from the cryptographic random source
        Dim buf(7) As Byte
        cryptoRand.GetBytes(buf)
        Dim v As ULong = BitConverter.ToUInt64(buf, 0) >> 11
        Return v / CDbl(1UL << 53)
    End Function
    Public Function rand(ByVal llow As Long, ByVal lhi As Long) As Long
        'This function will generate a random number between the
        'low and high values using a cryptographic random source
        'and some scaling and type conversion.
        Dim r As Long
        Dim s As Double
        r = llow - 10
        Do Until r >= llow And r <= lhi
            s = nextUnit()
            r = CLng(lhi * s)
        Loop
        Return r
    End Function
    Public Function rand(ByVal ilow As Integer, ByVal ihi As Integer) As Integer
        'This function will generate a random number between the
        'low and high values using a cryptographic random source
        'and some scaling and type conversion.
        Dim r As Integer
        Dim s As Double
        r = ilow - 10
        Do Until r >= ilow And r <= ihi
            s = nextUnit()
            r = CInt(ihi * s)
        Loop
        Return r
    End Function
    Public Function randFill(ByVal len As Integer) As String
        'Random String to Be filled, and counter
        Dim str As String = ""
        Dim a As Integer
        'These two lines will repeat "len" times
        For a = 1 To len
            'Getting random letter
            Dim r As Integer = Me.rand(48, 90)
            'This part excludes ":;<=>?@", they are not letters, and draws again.
            If r < 58 Or r > 64 Then str += Chr(r) Else a -= 1
        Next
        'Sending back variables
        Return str
    End Function
    Public Sub New(ByVal pKey As String)
        of_setkey(pKey)
    End Sub

#Region "PIN functions"
    Public Function pin_enc(ByVal pin As String) As String
        Dim a As Integer, s As Integer = 130
        Dim r As String = ""
        Dim lendat As Integer
        Dim d As Integer
        Dim st As Char
        If pin Is Nothing Then pin = ""
        If pin.Length <> 4 Or Not IsNumeric(pin) Or pin Like "*[!0-9]*" Then pin = "0000"
        lendat = pin.Length
        For a = 1 To lendat
            d = CInt(Mid(pin, a, 1))
            Select Case d
                Case 0
                    st = Chr(s)
                Case 1
                    st = Chr(s + 1)
                Case 2
                    st = Chr(s + 2)
                Case 3
                    st = Chr(s + 3)
                Case 4
                    st = Chr(s + 4)
                Case 5
                    st = Chr(s + 5)
                Case 6
                    st = Chr(s + 6)
                Case 7
                    st = Chr(s + 7)
                Case 8
                    st = Chr(s + 8)
                Case 9
                    st = Chr(s + 9)
            End Select
            r = r & st.ToString
        Next
        Return r
    End Function
    Public Function pin_dec(ByVal pinenc As String) As String
        Dim posi As Integer
        Dim lendat As Integer
        Dim s As Integer = 130
        Dim r As String = ""
        Dim d As Integer
        If pinenc Is Nothing Then pinenc = ""
        'If pin is not 4 length a valid pin the must return invalid code
        If pinenc.Length <> 4 Then Return "0000"
        lendat = pinenc.Length
        For posi = 1 To lendat
            d = Asc(Mid(pinenc, posi, 1))
            If d = s Then
                r += "0"
            ElseIf d = s + 1 Then
                r += "1"
            ElseIf d = s + 2 Then
                r += "2"
            ElseIf d = s + 3 Then
                r += "3"
            ElseIf d = s + 4 Then
                r += "4"
            ElseIf d = s + 5 Then
                r += "5"
            ElseIf d = s + 6 Then
                r += "6"
            ElseIf d = s + 7 Then
                r += "7"
            ElseIf d = s + 8 Then
                r += "8"
            ElseIf d = s + 9 Then
                r += "9"
            End If
        Next
        Return r
    End Function
#End Region

    Public Function pw_dec(ByVal pw As String) As String
        'Decrypting the password
        pw = of_decrypt(pw)
        'This function will remove the random numbers padded
        Return of_pad(pw, "remove")
    End Function

    Public Function pw_enc(ByVal pw As String) As String
        pw = of_pad(pw, "add")
        of_set(pw)  ' Assign the raw data
        Return of_getencrypted()
    End Function

    Private Function of_pad(ByVal pw As String, ByVal mode As String) As String
        If mode.ToUpper = "ADD" Then
            Dim fill As Long
            If pw.Length > 20 Then
                Return ""
            Else
                fill = 20 - pw.Length
            End If
            Dim a As Long
            For a = 1 To fill
                Dim b As Long = rand(33, 126)
                'Working on this in pure ASCII without worring about
                'including special chars (<7 and 126). Assuming chr(0) is lost
                pw = Chr(CInt(b)) & pw
            Next
            Dim lenstr As String
            If fill < 10 Then
                lenstr = "0" + fill.ToString
            Else
                lenstr = fill.ToString
            End If
            'Return a result Padded!
            Return pw & lenstr
        ElseIf mode.ToUpper = "REMOVE" Then
            'Checking if the length is 22
            If pw.Length <> 22 Then
                Return ""
            Else
                'Getting the length of random shit prepended
                Dim lenstr As String = Microsoft.VisualBasic.Right(pw, 2)
                Dim padLen As Long
                Try
                    padLen = CInt(lenstr)
                    If padLen < 0 Or padLen > 20 Then Return ""
                Catch ex As Exception
                    Return ""
                End Try
                'Actually remove the "random padding"
                Return Mid(pw, CInt(padLen + 1), CInt(Len(pw) - padLen - 2))
            End If
        Else
            Return ""
        End If
    End Function

    'This will set the encryption key to be used in all functions
    Private Function of_setkey(ByVal thekey As String) As String
        Dim old_key As String
        old_key = is_key
        is_key = thekey
        Return old_key
    End Function

    'This function will return the string encrypted that must be stored under "raw"
    Private Function of_set(ByVal thestr As String) As String
        'Assign the encrypted text
        Dim old_raw As String = is_raw
        is_raw = thestr
        Dim i As Integer = 1
        Dim j As Integer = Len(is_key)
        'Assign last raw string
        Dim lr_len As Integer = Len(is_raw)
        is_encrypted = ""
        While lr_len > 0
            Dim nchar As Integer
            'Get an integer from a character in the last string
            nchar = Asc(Microsoft.VisualBasic.Right(is_raw, lr_len))
            'Get integer from an character from the key
            Dim kchar As Integer = Asc(Microsoft.VisualBasic.Right(is_key, j - i + 1))
            'Add the nchar integer to the kchar integer
            nchar = nchar + kchar
            'the number cannot be greater than 255, so wrapping it around
            While nchar > 255
                nchar = nchar - 255
            End While
            'turn the sum int into an char
            Dim nnchar As String = Chr(nchar)
            'store it in the output string
            is_encrypted = is_encrypted + nnchar
            'Go the the next character of the key
            i = i + 1
            ' key is shorter than raw text
            'if at the end of the key start again
            If i > Len(is_key) Then
                i = 1
            End If
            lr_len = lr_len - 1
        End While
        Return is_encrypted
    End Function

    'This function will return the string encrypted
    Private Function of_set(ByVal thetext As String, ByVal thekey As String) As String
        'First assign the key
        of_setkey(thekey)

        'Then return the encrypted string
        Return of_set(thetext)
    End Function

    'This function will return the string decrypted
    Private Function of_decrypt(ByVal thestr As Object) As String
        'Assign the encrypted text
        is_encrypted = CStr(thestr)

        'Initialize
        Dim i As Integer = 1, j As Integer = Len(is_key)
        Dim str_len As Integer = Len(is_encrypted)
        is_raw = ""
        Dim n As Integer = 1
        While str_len >= n
            Dim nchar As Integer
            'Get an integer from a character in the last string
            nchar = Asc(Microsoft.VisualBasic.Right(is_encrypted, Len(is_encrypted) - n + 1))
            'Get integer from an character from the key
            Dim kchar As Integer = Asc(Microsoft.VisualBasic.Right(is_key, Len(is_key) - i + 1))
            'STRIKE ONE: Away with the numbers
            nchar = nchar - kchar
            'If necessary, the number can't be less 0, so changing it
            Do While nchar < 0
                nchar = nchar + 255
            Loop
            Dim nnchar As String = Chr(nchar)
            'Add the new character to the output
            is_raw = is_raw + nnchar
            'Go the the next character of the key
            i = i + 1
            'if at the end of the key start again
            If i > Len(is_key) Then i = 1
            n = n + 1
        End While
        'Return the decrypted string
        Return is_raw
    End Function

    'This function will return the string decrypted
    Private Function of_decrypt(ByVal thetext As String, ByVal thekey As String) As String
        'First assign the key
        Call of_setkey(thekey)
        'Then return the decrypted string
        Return of_decrypt(thetext)
    End Function

    'This function will return the string encrypted
    Private Function of_getencrypted() As String
        Return is_encrypted
    End Function

    'This function will return the Raw string, the "real" one
    Private Function of_getraw() As String
        Return is_raw
    End Function

End Class
