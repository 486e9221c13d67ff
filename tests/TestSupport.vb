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

''' <summary>
''' Runs one question of a round against Word's stand-in the way the exam screen does
''' (_QuestStart and _QuestEnd), for the marking tests.
''' </summary>
Public Class QuestBench
    Implements IDisposable

    Public ReadOnly Exam As New clsExam
    Public ReadOnly Word As New clsWordWindow
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "mos2010-quest-" & Guid.NewGuid().ToString("N"))
    Public Quest As clsExamQuest

    Public Sub New(ByVal round As Short)
        Assert.True(Exam.SetQuest(round))
        Directory.CreateDirectory(Folder)
        Word.DefRect = New Drawing.Rectangle(0, 0, 1024, 600)
    End Sub

    ''' <summary>Starts question questNo: its hooks, Word and its file. Returns the active document, if any.</summary>
    Public Function Open(ByVal questNo As Integer, Optional ByVal isReview As Boolean = False) As Microsoft.Office.Interop.Word.Document
        Quest = Exam.QuestList(questNo - 1)
        Quest.Result.Initialize(Nothing, Word, Folder, Quest, isReview)
        If Quest.FileName IsNot Nothing Then
            File.Copy(clsMosBase.GetExamFilePath(Quest.ExamNo, Quest.FileName), Path.Combine(Folder, Quest.FileName), True)
        End If
        clsCommon.CopyDirectory(clsMosBase.GetExamFilePath(Quest.ExamNo, Quest.Result.StudyWorkFolderName), Quest.Result.StudyWorkFolderPath)
        Quest.Result.BeforeOpen()
        If Word.Hwnd = IntPtr.Zero Then Assert.True(Word.OpenOffice(Folder))
        Quest.Result.AfterOpen()
        If Quest.FileName IsNot Nothing Then Assert.True(Word.OpenFile(Path.Combine(Folder, Quest.FileName)))
        Quest.Result.AfterLoad()
        Return If(Word.App.Documents.Count > 0, Word.App.ActiveDocument, Nothing)
    End Function

    ''' <summary>Marks the question (SetMark) and returns each case's result.</summary>
    Public Function Mark(Optional ByVal isTimeOut As Boolean = False) As clsResult.ResultTypes()
        Quest.Result.SetMark(isTimeOut)
        Return Quest.CaseList.Select(Function(c) c.Result).ToArray()
    End Function

    ''' <summary>Ends the question: its closing hooks and the file's close.</summary>
    Public Sub Close()
        Quest.Result.BeforeClose()
        Word.CloseFile()
        Quest.Result.AfterClose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Word.CloseOffice()
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Every case Right, as many as the question has.</summary>
    Public Function AllRight() As clsResult.ResultTypes()
        Return Quest.CaseList.Select(Function(c) clsResult.ResultTypes.Right).ToArray()
    End Function
End Class

''' <summary>
''' Word's flat XML package, as Document.WordOpenXML gives it, for the marking tests: every prefix
''' of clsMos.XmlNamespaceList is declared at its top.
''' </summary>
Public Module WordXml
    ''' <summary>A package of one part per XML given.</summary>
    Public Function Package(ByVal ParamArray parts() As String) As String
        Return _Package(parts.Select(Function(p) "<pkg:part><pkg:xmlData>" & p & "</pkg:xmlData></pkg:part>"))
    End Function

    ''' <summary>A package of named parts, given as name, XML, name, XML...</summary>
    Public Function NamedPackage(ByVal ParamArray namesAndParts() As String) As String
        Return _Package(Enumerable.Range(0, namesAndParts.Length \ 2).Select(
            Function(i) "<pkg:part pkg:name=""" & namesAndParts(2 * i) & """><pkg:xmlData>" & namesAndParts(2 * i + 1) & "</pkg:xmlData></pkg:part>"))
    End Function

    Private Function _Package(ByVal parts As IEnumerable(Of String)) As String
        Dim ns As String = String.Join(" ", clsMos.XmlNamespaceList.Select(Function(n) String.Format("xmlns:{0}=""{1}""", n(0), n(1))))
        Return "<pkg:package " & ns & ">" & String.Concat(parts) & "</pkg:package>"
    End Function

    ''' <summary>The theme part: the theme's name and its colour, font and effect schemes' names.</summary>
    Public Function Theme(ByVal name As String, ByVal colors As String, ByVal fonts As String, ByVal effects As String) As String
        Return "<a:theme name=""" & name & """><a:themeElements><a:clrScheme name=""" & colors & """/>" &
            "<a:fontScheme name=""" & fonts & """/><a:fmtScheme name=""" & effects & """/></a:themeElements></a:theme>"
    End Function
End Module

''' <summary>
''' Values under HKCU that a test sets, or that a question's hooks write, put back as they were
''' before the test on Dispose (a value that wasn't there is deleted; a key made stays).
''' </summary>
Public Class KeptRegistry
    Implements IDisposable

    Private ReadOnly _Kept As New List(Of Tuple(Of String, String, Object, Microsoft.Win32.RegistryValueKind))

    ''' <summary>Keeps each value given as key, name, key, name...</summary>
    Public Sub New(ByVal ParamArray keysAndNames() As String)
        For i As Integer = 0 To keysAndNames.Length - 1 Step 2
            _Keep(keysAndNames(i), keysAndNames(i + 1))
        Next
    End Sub

    ''' <summary>Sets a value, making its key if need be.</summary>
    Public Sub SetValue(ByVal keyName As String, ByVal name As String, ByVal value As Object, ByVal kind As Microsoft.Win32.RegistryValueKind)
        _Keep(keyName, name)
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(keyName)
            key.SetValue(name, value, kind)
        End Using
    End Sub

    Private Sub _Keep(ByVal keyName As String, ByVal name As String)
        If _Kept.Exists(Function(k) k.Item1 = keyName AndAlso k.Item2 = name) Then Return
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(keyName)
            Dim value As Object = If(key Is Nothing, Nothing, key.GetValue(name))
            _Kept.Add(Tuple.Create(keyName, name, value, If(value Is Nothing, Microsoft.Win32.RegistryValueKind.Unknown, key.GetValueKind(name))))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each kept In _Kept
            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(kept.Item1, True)
                If key Is Nothing Then Continue For
                If kept.Item3 Is Nothing Then
                    key.DeleteValue(kept.Item2, False)
                Else
                    key.SetValue(kept.Item2, kept.Item3, kept.Item4)
                End If
            End Using
        Next
    End Sub
End Class
