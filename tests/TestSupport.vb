Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread with a message loop, answers its message boxes, and
''' reaches the members that the program keeps private.
''' </summary>
Public Module Ui
    Private _Marshal As Control
    Private ReadOnly _Answers As New Queue(Of DialogResult)
    ''' <summary>The texts of the message boxes the program showed, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The name typed into the print dialog's name box.</summary>
    Public NameToType As String = "試験 太郎"

    Private Sub _Start()
        If _Marshal IsNot Nothing Then Return
        Dim ready As New ManualResetEventSlim
        Dim t As New Thread(Sub()
                                _Marshal = New Control()
                                _Marshal.CreateControl()
                                Dim answerTimer As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler answerTimer.Tick, AddressOf _AnswerDialogs
                                answerTimer.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.Wait()
    End Sub

    ''' <summary>Runs body on the UI thread and rethrows what it threw.</summary>
    Public Sub Run(ByVal body As Action)
        _Start()
        Dim err As ExceptionDispatchInfo = Nothing
        _Marshal.Invoke(New MethodInvoker(Sub()
                                              Try
                                                  body()
                                              Catch ex As Exception
                                                  err = ExceptionDispatchInfo.Capture(ex)
                                              End Try
                                          End Sub))
        If err IsNot Nothing Then err.Throw()
    End Sub

    ''' <summary>The next message boxes are answered with these results, in order; the rest with OK.</summary>
    Public Sub Answer(ByVal ParamArray results() As DialogResult)
        SyncLock _Answers
            For Each r In results
                _Answers.Enqueue(r)
            Next
        End SyncLock
    End Sub

    Private Sub _AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible AndAlso TypeOf f Is dlgMessage Then
                Messages.Add(f.Controls.Find("lblMessage", True)(0).Text)
                Dim r As DialogResult = DialogResult.OK
                SyncLock _Answers
                    If _Answers.Count > 0 Then r = _Answers.Dequeue()
                End SyncLock
                f.DialogResult = r
            ElseIf f.Modal AndAlso f.Visible AndAlso TypeOf f Is dlgInputName Then
                f.Controls.Find("tbxName", True)(0).Text = NameToType
                f.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    ''' <summary>Lets the UI thread's message loop run (timers tick) for ms milliseconds.</summary>
    Public Sub Pump(ByVal ms As Integer)
        Dim until As Date = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>The program's default form instance (My.Forms) of that name.</summary>
    Public Function DefaultForm(Of T As Form)() As T
        Dim myProject As Type = GetType(clsMos).Assembly.GetType("MOS2010.My.MyProject")
        Dim forms As Object = myProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(GetType(T).Name).GetValue(forms), T)
    End Function

    ''' <summary>Closes every form the program left open, so the next test starts afresh.</summary>
    Public Sub Reset()
        Run(Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    f.Visible = False
                    f.Dispose()
                Next
                Messages.Clear()
                SyncLock _Answers
                    _Answers.Clear()
                End SyncLock
            End Sub)
    End Sub

    Private Const _Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Dim m As MethodInfo = t.GetMethods(_Flags).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Try
            Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    Public Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = target.GetType()
        While t IsNot Nothing
            Dim f As FieldInfo = t.GetField(name, _Flags)
            If f IsNot Nothing Then Return f.GetValue(target)
            Dim p As PropertyInfo = t.GetProperty(name, _Flags)
            If p IsNot Nothing Then Return p.GetValue(target)
            t = t.BaseType
        End While
        Throw New MissingMemberException(name)
    End Function

    Public Sub SetPrivate(ByVal target As Object, ByVal name As String, ByVal value As Object)
        Dim t As Type = target.GetType()
        While t IsNot Nothing
            Dim f As FieldInfo = t.GetField(name, _Flags)
            If f IsNot Nothing Then
                f.SetValue(target, value)
                Return
            End If
            t = t.BaseType
        End While
        Throw New MissingMemberException(name)
    End Sub
End Module
