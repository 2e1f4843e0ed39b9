Public Class _cREGISTRY
    'Basic Registry Class
    'based on idea from stackoverflow.com

    'Basic Functions
    '   read(nam, [val]) (obtains registry key as String or to var)
    '   write(nam, [val]) (sets registry key)

    'Registry Tree is straight from HKEY_CURRENT_USER!
    Public Const regTree As String = "Software\TEAM5_SD\"
    ''' <summary>
    ''' regTree with the hive that Registry.SetValue and GetValue need in a full path.
    ''' </summary>
    Public Const regKey As String = "HKEY_CURRENT_USER\" & regTree

#Region "Methods"
    'Quick Compare -- >reg key string and value to check against
    Function check(pNam As String, pVal As String) As Boolean
        ' Case-insensitive; a missing value reads as "", so checking it against "" returns True.
        If read(pNam).ToLower = pVal.ToLower Then Return True Else Return False
    End Function

    'Adds Value to Registry Key
    Public Function write(nam As String, val As String) As Boolean
        Return write(regKey, nam, val)
    End Function

    'Adds Value to Registry Key
    Public Function write(pRegKey As String, pNam As String, pVal As String) As Boolean
        Try
            My.Computer.Registry.SetValue(pRegKey, pNam, pVal)
            Threading.Thread.Sleep(1)
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    'Obtains String of specific Registry Key
    Public Function read(nam As String) As String
        Dim pRegAttribute As Object

        Try
            ' Both an absent key and an absent name give Nothing here, so both read as "".
            pRegAttribute = My.Computer.Registry.GetValue(regKey, nam, Nothing)
        Catch ex As Exception
            Return ""
        End Try

        If pRegAttribute Is Nothing Then
            Return ""
        Else
            Return pRegAttribute.ToString
        End If
    End Function

    'Obtains String of specific Registry Key by reference
    Public Function read(nam As String, ByRef val As String) As Boolean
        val = read(nam)

        If val Is Nothing Then Return False
        Return True
    End Function

    'Obtains Integer value of specific Registry Key
    Public Function read(ByRef nam As String, ByRef val As Integer) As Boolean
        Try
            val = CInt(My.Computer.Registry.GetValue(regKey, nam, Nothing))
        Catch ex As Exception
            val = 0
        End Try

        ' A stored 0 is reported like a missing or non-numeric value: False with val = 0.
        If val = 0 Then Return False
        Return True
    End Function

    Public Function readInt(nam As String) As Integer
        Try
            Return F._toInt(read(nam))
        Catch ex As Exception

        End Try

        ' -1 only when the conversion throws.
        Return -1
    End Function

    'Retrieve all keys inside registry
    Public Function readAllKeys() As String()
        Dim pKeyArr As String() = New String() {}
        Dim pValArr As String() = New String() {}
        Try
            readAllKeysAndValues(pKeyArr, pValArr)
        Catch ex As Exception

        End Try
        Return pKeyArr
    End Function

    Public Sub readAllKeysAndValues(ByRef keys As String(), ByRef vals As String())
        Try
            Dim pReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser
            ' If the subtree is absent pKey is Nothing; the exception is swallowed and keys and
            ' vals stay as passed in, so readAllKeys returns an empty array.
            Dim pKey As Microsoft.Win32.RegistryKey = pReg.OpenSubKey(regTree)
            ReDim keys(pKey.ValueCount - 1)
            ReDim vals(pKey.ValueCount - 1)
            Dim idx As Integer = 0
            For Each kVal As String In pKey.GetValueNames
                keys(idx) = kVal.ToString
                vals(idx) = pKey.GetValue(kVal).ToString
                idx += 1
            Next
            pKey.Close()
        Catch ex As Exception

        End Try
    End Sub
#End Region


End Class
