Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs CapClick's Form1 as the program does (the My.Forms default instance that Form3 and the
''' other forms talk to), with its data folder beside CapClick.exe, on one UI thread for the whole
''' run, answering the dialogs it opens and noting them in Seen.
''' </summary>
Public Module AppHarness
    Public ReadOnly AppDir As String = Path.GetDirectoryName(GetType(CapClick.Form1).Assembly.Location)
    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim T As New Thread(Sub()
                                For Each A As Action In Work.GetConsumingEnumerable()
                                    A()
                                Next
                            End Sub)
        T.IsBackground = True
        T.SetApartmentState(ApartmentState.STA)
        T.Start()
        Return T
    End Function

    ''' <summary>Runs Body on the UI thread and rethrows what it throws.</summary>
    Public Sub OnUi(ByVal Body As Action)
        Dim Failure As Exception = Nothing
        Using Done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             Body()
                         Catch ex As Exception
                             Failure = ex
                         Finally
                             Done.Set()
                         End Try
                     End Sub)
            Done.Wait()
        End Using
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    Public Function DataPath(ByVal Name As String) As String
        Return Path.Combine(AppDir, "data", Name)
    End Function

    Public Sub ResetData()
        If Directory.Exists(Path.Combine(AppDir, "data")) Then Directory.Delete(Path.Combine(AppDir, "data"), True)
    End Sub

    ''' <summary>
    ''' Starts the program's main form; Form3 is answered with Agree, a message box with Answer.
    ''' Returns the form, which is disposed when the start closed it.
    ''' </summary>
    Public Function StartApp(Optional ByVal Agree As Boolean = True, Optional ByVal Answer As String = "OK") As CapClick.Form1
        Seen.Clear()
        Dim Watcher As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler Watcher.Tick, Sub() AnswerDialogs(Agree, Answer)
        Watcher.Start()
        Dim F As CapClick.Form1 = CapClick.My.MyProject.Forms.Form1
        F.Show()
        Pump(1500)
        Watcher.Stop()
        Return F
    End Function

    ''' <summary>Closes the form as the user does, so that its Closing handler saves.</summary>
    Public Sub CloseApp(ByVal F As Form)
        If Not F.IsDisposed Then F.Close()
        Pump(300)
    End Sub

    Private Sub AnswerDialogs(ByVal Agree As Boolean, ByVal Answer As String)
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf Open Is CapClick.Form3 Then
                Seen.Add("Form3")
                Dim Agreement As CapClick.Form3 = DirectCast(Open, CapClick.Form3)
                If Agree Then Agreement.Button_Agree.PerformClick() Else Agreement.Button_Disagree.PerformClick()
            ElseIf Open.Modal AndAlso Open.GetType.Name = "MessageBoxForm" Then
                Seen.Add("MessageBox: " & Open.Text)
                ClickButton(Open, Answer)
            End If
        Next
    End Sub

    ''' <summary>Clicks the button of a dialog whose text starts with Caption.</summary>
    Public Sub ClickButton(ByVal Dialog As Form, ByVal Caption As String)
        For Each C As Control In Dialog.Controls
            If TypeOf C Is Button AndAlso C.Text.Replace("&", "").StartsWith(Caption) Then
                DirectCast(C, Button).PerformClick()
                Return
            End If
        Next
    End Sub

    Public Sub Pump(ByVal Milliseconds As Integer)
        Dim Clock As Stopwatch = Stopwatch.StartNew
        While Clock.ElapsedMilliseconds < Milliseconds
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Raises a control's event as the user's input does, e.g. Raise(Label, "OnMouseUp", Args).</summary>
    Public Sub Raise(ByVal Target As Control, ByVal EventMethod As String, ByVal Args As EventArgs)
        GetType(Control).GetMethod(EventMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, New Object() {Args})
    End Sub

    Public Function LeftUp() As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)
    End Function
End Module
