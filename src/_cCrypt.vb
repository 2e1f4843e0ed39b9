Public Class _cCrypt
    Public autoRand As New Random()

    Sub New(ByVal theKey As String)
        '******************
        'Create a new instance
        '******************
        Me.of_setKey(theKey)

    End Sub

    Public Function encrypt(ByVal sDec As String) As String
        '******
        'Call sets, then getEncyrpted to set the encrypted string
        '******
        'Set raw to get proper encryption content
        Me.of_set(sDec)

        'Set encrpted to get proper return content
        Return Me.of_getEncrypted()

    End Function

    Public Function decrypt(ByVal sEnc As String) As String
        '********
        'Calls deccrypt with single parm
        '********
        Return Me.of_decrypt(sEnc)
    End Function

    Public Function pw_enc(ByVal pw As String) As String
        If Not Me.pw_chars(pw) Then
            Return ""
        Else
            Dim p As String = Me.pw_pad(pw)
            p = Me.pw_rotate(p)
            p = Me.encrypt(p)
            Return p


        End If
    End Function

    Public Function pw_dec(ByVal pw As String) As String
        Dim p As String = Me.decrypt(pw)
        p = Me.pw_unrotate(p)
        p = Me.pw_unpad(p)
        Return p
    End Function

    Public Function pw_chars(ByVal pw As String) As Boolean
        'makes sure password is only a to z, A to Z, 0 to 9)

        Dim allowed As String = "1234567890ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        For i As Integer = 0 To Len(pw) - 1
            If allowed.IndexOf(pw.Substring(i, 1)) < 0 Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Function pw_pad(ByVal pw As String) As String
        Dim seed As Integer = 0
        Dim ret As String = pw
        Dim numPad As Integer = 0
        Dim padHex As String = ""

        Dim tab As Integer = 0
        numPad = 50 - pw.Length
        If numPad < 0 Then Return ""

        'now add numPad random characters

        For i As Integer = 1 To numPad
            seed = CInt(Now.ToString("fff"))
            pw = Chr(rand(33, 126)) & pw
            Do While seed = CInt(Now.ToString("fff"))
            Loop

        Next
        If numPad < 10 Then
            padHex = "0" & numPad.ToString()
        Else
            padHex = numPad.ToString()
        End If

        'ensure no tabs are inserted
        If ret.Contains(vbTab) Then
            tab = tab + 1
            If tab < 10 Then
                pw_pad(pw)
            Else
                'an error s going on with the random number generator
                'failsafe.
                ret = ""
                Return ret
            End If
        End If
        'concat result with current vals
        ret = pw & padHex

        Return ret

    End Function

    Private Function pw_unpad(ByVal pw As String) As String

        If pw.Length <> 52 Then
            Return ""
        End If


        Dim dPad As Integer = 0
        Dim nPad As String = ""
        Try
            'copy last two chars
            nPad = Right(pw, 2)

            'now check to see if numPad is >0 and <50
            'advanced security check.
            'Added 3.0 SEP 2008
            Dim i_nPad As Integer
            i_nPad = CInt(nPad)
            If i_nPad < 0 OrElse i_nPad > 50 Then
                Return ""

            End If
            pw = Left(pw, pw.Length - 2)
            dPad = CInt(nPad)
            'remove the dpad from the left side
            If dPad > 0 Then
                pw = pw.Substring(dPad)
            End If
        Catch e As Exception
            'has return A
            Return ""

        End Try
        Return pw
    End Function

    Private Function pw_rotate(ByVal str As String) As String
        'rotates string as many times as the current rand#

        If str.Length < 52 Then
            Return ""
        End If

        Dim rot As Integer = 0

        rot = rand(1, 50)
        str = str.Substring(rot) + str.Substring(0, rot)

        'fix 6 oct 2006
        str = str & rot.ToString("00")
        Return str
    End Function

    Private Function pw_unrotate(ByVal str As String) As String
        If str.Length < 54 Then
            Return ""
        End If
        Dim r As Integer = CInt(Right(str, 2))
        str = Left(str, str.Length - 2)
        str = Right(str, r) + str.Substring(0, str.Length - r)
        Return str

    End Function

#Region "crypt_decrypt"

    Private Function of_decrypt(ByVal theStr As String) As String
        If IsNothing(theStr) Then Return ""
        If theStr = "" Then Return ""

        Dim c As String = ""

        Dim kp As Integer = 0
        Dim ep As Integer = 0
        Dim ec As Integer = 0
        Dim ev As Integer = 0
        Dim kv As Integer = 0


        'Storage for char sets during processing
        is_encrypted = theStr
        'kp = matchsCode position
        kp = 1
        'ep = encrypt_pos
        'the encrypted code string that we are decoding
        ep = is_encrypted.length

        is_raw = ""
        'this is opposite of encrypt
        For p = 1 To ep  ' step code position
            ec = Asc(Right(is_encrypted, Len(is_encrypted) - p + 1)) ' raw output char position, encrypt value
            kv = Asc(Right(is_key, Len(is_key) - kp + 1)) ' matchKey value
            ev = ec - kv  'decrypted value is raw minus mathKey
            Do While ev < 0  'adjust for loop around psn
                ev = ev + 255
            Loop
            c = Chr(ev) ' convert to match char
            is_raw = is_raw & c
            kp = kp + 1
            'set matchKey look back to beginning
            If kp > Len(is_key) Then
                kp = 1
            End If
        Next

        Return is_raw

    End Function

    Private Function of_decrypt(ByVal theText As String, ByVal theKey As String) As String
        Return ""
    End Function

    Private Function of_getEncrypted() As String
        Return is_encrypted
    End Function

    Private Function of_getRaw() As String
        Return is_raw
    End Function

    Private Function of_set(ByVal theStr As String) As String
        Dim kp As Integer = 0
        Dim ep As Integer = 0
        Dim kc As Integer = 0
        Dim ec As Integer = 0
        Dim ev As Integer = 0
        Dim kv As Integer = 0
        Dim c As String = ""


        is_raw = theStr

        kp = 1
        kc = is_key.length
        ep = is_raw.Length
        is_encrypted = ""

        For p = 1 To ep
            'set match code position
            ec = Asc(Right(is_raw, ep - p + 1)) ' raw output char position
            'advance looper to next code_map position up to max in length
            kv = Asc(Right(is_key, kc - kp + 1)) ' match code value

            'encoded value equals raw value plus match code value
            ev = ec + kv
            Do While ev > 255
                'if greater then max value then subtract 255
                ev = ev - 255
            Loop
            'return the encoded char based on encoded value
            c = Chr(ev)  ' char value
            'encode
            is_encrypted = is_encrypted + c
            kp = kp + 1
            If kp > Len(is_key) Then
                kp = 1
            End If

        Next


        Return is_encrypted


    End Function

    Private Function of_set(ByVal theText As String, ByVal theKey As String) As String
        Call of_setKey(theKey)
        Return of_set(theText)
    End Function

    Private Function of_setKey(ByVal theKey As String) As String
        Dim ret As String
        ret = is_key
        is_key = theKey
        Return ret
    End Function

    Public Function rand(ByVal ilow As Integer, ByVal ihi As Integer) As Integer
        'return random #
        Dim utilRand As Double
        Dim x As Integer

        x = ilow - 10
        While Not (x >= ilow And x <= ihi)
            utilRand = autoRand.NextDouble()
            x = CInt(ihi * utilRand)
        End While
        Return x

    End Function

    Public Function rand(ByVal llow As Long, ByVal lhi As Long) As Long
        'return random #
        Dim utilRand As Double
        Dim x As Long
        x = llow - 10
        While Not (x >= llow And x <= lhi)
            utilRand = autoRand.NextDouble()
            x = CLng(lhi * utilRand)
        End While
        Return x

    End Function

    Public Function randFill(ByVal len As Integer) As String


        Dim ret As String = ""
        Dim x As Integer
        For i As Integer = 1 To len
            x = rand(48, 90)
            If x = 58 Then
                'skips : and draws again
                i -= 1
            Else
                ret = ret & Chr(x)
            End If

        Next
        Return ret
    End Function

    Dim is_raw As String = ""
    'Return value from of_decrypt call, only return actual value from the call
    Dim is_encrypted = ""
    'Return value from of_getEncrypted call, only return actual value from the call
    Dim is_key = "ENCRYPTION_KEY_PLACEHOLDER"


#End Region


End Class
