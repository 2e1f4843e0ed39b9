Imports System.Collections.Concurrent
Imports System.IO
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test on one thread, where My.Forms keeps the program's default instance of F, and
''' works the program's modal windows while it waits in them.
''' </summary>
Public Module UI
    Private ReadOnly _work As New BlockingCollection(Of Action)
    Private _modalError As ExceptionDispatchInfo
    Private _stamp As Integer

    Sub New()
        Dim t As New Thread(Sub()
                                Dim _closer As New Windows.Forms.Timer With {.Interval = 100}
                                AddHandler _closer.Tick, AddressOf _closeMessages
                                _closer.Start()
                                For Each a As Action In _work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
    End Sub

    Public Sub Run(ByVal pTest As Action)
        Dim err As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim
            _work.Add(Sub()
                          _modalError = Nothing
                          Try
                              pTest()
                          Catch ex As Exception
                              err = ExceptionDispatchInfo.Capture(ex)
                          End Try
                          If err Is Nothing Then err = _modalError
                          done.Set()
                      End Sub)
            done.Wait()
        End Using
        If err IsNot Nothing Then err.Throw()
    End Sub

    ''' <summary>The program's F, shown (and so loaded) as the program starts it.</summary>
    Public ReadOnly Property Program As EvdeNix.F
        Get
            Dim _f As EvdeNix.F = EvdeNix.My.MyProject.Forms.F
            If Not _f.Visible Then
                _f.Show()
                Pump(200)
            End If
            Return _f
        End Get
    End Property

    ''' <summary>Closes F and starts a new one, which reads the settings and data files again.</summary>
    Public Function Restart() As EvdeNix.F
        EvdeNix.My.MyProject.Forms.F.Close()
        Return Program
    End Function

    Public ReadOnly Property DataDir As String
        Get
            Return EvdeNix.My.MyProject.Application.Info.DirectoryPath
        End Get
    End Property

    ''' <summary>Writes both data files, each line's fields joined by tabs, with a new write time.</summary>
    Public Sub WriteData(ByVal pUsers As String(), ByVal pPref As String())
        WriteFile("statmon_user.txt", pUsers)
        WriteFile("statmon_pref.txt", pPref)
    End Sub

    Public Sub WriteFile(ByVal pName As String, ByVal pLines As String())
        Dim _p As String = Path.Combine(DataDir, pName)
        File.WriteAllLines(_p, pLines.Select(Function(l) l.Replace("|", vbTab)))
        _stamp += 1
        File.SetLastWriteTime(_p, Now.AddSeconds(_stamp))
    End Sub

    Public Sub Settings(ParamArray pNameValues As String())
        For i As Integer = 0 To pNameValues.Length - 1 Step 2
            Program.R.write(pNameValues(i), pNameValues(i + 1))
        Next
    End Sub

    ''' <summary>Lets the program's timers and events run for up to pMs, or until pDone.</summary>
    Public Sub Pump(ByVal pMs As Integer, Optional ByVal pDone As Func(Of Boolean) = Nothing)
        Dim _end As Date = Now.AddMilliseconds(pMs)
        Do While Now < _end
            Application.DoEvents()
            If pDone IsNot Nothing AndAlso pDone() Then Exit Do
            Thread.Sleep(10)
        Loop
    End Sub

    Public Sub Click(ByVal pControl As Control)
        _call(pControl, "OnClick", EventArgs.Empty)
    End Sub

    Public Sub Press(ByVal pControl As Control)
        _call(pControl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    Public Sub Release(ByVal pControl As Control)
        _call(pControl, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    Private Sub _call(ByVal pControl As Control, ByVal pMethod As String, ByVal pArgs As EventArgs)
        pControl.GetType().GetMethod(pMethod, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(pControl, {pArgs})
    End Sub

    ''' <summary>
    ''' Runs pAction once the modal window that the test opens next is up. A failure is reported by
    ''' Run, and the window is closed so that the test goes on.
    ''' </summary>
    Public Sub WhileModal(ByVal pAction As Action)
        Dim t As New Windows.Forms.Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Try
                                   pAction()
                               Catch ex As Exception
                                   _modalError = ExceptionDispatchInfo.Capture(ex)
                                   For Each _f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If _f.Modal Then _f.DialogResult = DialogResult.Cancel
                                   Next
                               End Try
                           End Sub
        t.Start()
    End Sub

    ''' <summary>The text of each message box that the program showed; each is closed at once.</summary>
    Public ReadOnly Messages As New List(Of String)

    Private Sub _closeMessages(ByVal sender As Object, ByVal e As EventArgs)
        For Each _f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If _f.Modal AndAlso _f.GetType().Name.Contains("MessageBox") Then
                Dim _text As String = ""
                For Each _fi In _f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                    If _fi.FieldType Is GetType(String) Then _text &= CStr(_fi.GetValue(_f)) & vbLf
                Next
                Messages.Add(_text)
                _f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

End Module
