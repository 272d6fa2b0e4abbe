Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens a program's real frmMain on a device script and drives it as the program would: the
''' device timer's Tick, button clicks, and the stand-in's lines on standard output.
''' </summary>
Public Class FormDriver
    Implements IDisposable

    Private Const ANY As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private ReadOnly m_out As New StringWriter
    Private ReadOnly m_oldOut As TextWriter = Console.Out
    Public ReadOnly Form As Form
    ''' <summary>
    ''' Whether the form's Load left its device timer running.
    ''' </summary>
    Public ReadOnly TimerStarted As Boolean

    ''' <summary>
    ''' Writes the device script (Nothing: no device), opens the form and runs its Load.
    ''' </summary>
    Public Sub New(ByVal form As Form, ByVal ParamArray script() As String)
        Dim strFile As String = Nothing
        If script IsNot Nothing Then
            strFile = Path.GetTempFileName()
            File.WriteAllLines(strFile, script)
        End If
        Environment.SetEnvironmentVariable("WTMX_DEVICE", strFile)
        Console.SetOut(m_out)
        Me.Form = form
        form.Show()
        ' The test raises the device timer's ticks itself, also while a modal window is open.
        TimerStarted = Ctl(Of Timer)("tmrDevice").Enabled
        Ctl(Of Timer)("tmrDevice").Enabled = False
    End Sub

    ''' <summary>
    ''' What the stand-in wrote on standard output so far.
    ''' </summary>
    Public ReadOnly Property Output As String
        Get
            Return m_out.ToString()
        End Get
    End Property

    Public Function Ctl(Of T)(ByVal strName As String) As T
        Dim prop As PropertyInfo = Form.GetType().GetProperty(strName, ANY)
        If prop IsNot Nothing Then Return CType(prop.GetValue(Form, Nothing), T)
        Return CType(Form.GetType().GetField(strName, ANY).GetValue(Form), T)
    End Function

    ''' <summary>
    ''' Calls a method of the form: the overload whose parameter types are the arguments' own, else
    ''' the one that takes them.
    ''' </summary>
    Public Function CallPrivate(ByVal strName As String, ByVal ParamArray args() As Object) As Object
        Dim methods = Form.GetType().GetMethods(ANY).Where(Function(m) m.Name = strName AndAlso m.GetParameters().Length = args.Length)
        Dim fits = Function(m As MethodInfo, bExact As Boolean) m.GetParameters().Select(
            Function(p, i)
                Dim t As Type = If(p.ParameterType.IsByRef, p.ParameterType.GetElementType(), p.ParameterType)
                Return If(bExact, t Is args(i).GetType(), t.IsInstanceOfType(args(i)))
            End Function).All(Function(b) b)
        Dim method As MethodInfo = If(methods.FirstOrDefault(Function(m) fits(m, True)), methods.First(Function(m) fits(m, False)))
        Return method.Invoke(Form, args)
    End Function

    ''' <summary>
    ''' Raises the device timer's Tick n times.
    ''' </summary>
    Public Sub Tick(Optional ByVal n As Integer = 1)
        Dim tmr As Timer = Ctl(Of Timer)("tmrDevice")
        For i As Integer = 1 To n
            Raise(tmr, "OnTick")
        Next
    End Sub

    ''' <summary>
    ''' Raises a control's Click, also where its tab page is not shown.
    ''' </summary>
    Public Sub Click(ByVal strName As String)
        Raise(Ctl(Of Control)(strName), "OnClick")
    End Sub

    Public Shared Sub Raise(ByVal ctrl As Object, ByVal strOnEvent As String)
        ctrl.GetType().GetMethod(strOnEvent, ANY, Nothing, {GetType(EventArgs)}, Nothing).Invoke(ctrl, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs act, answering the modal window it opens (a message box or a file dialog) with answer.
    ''' </summary>
    Public Shared Sub AnswerModal(ByVal act As Action, ByVal answer As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim dlg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                 If dlg Is Nothing Then Exit Sub
                                 tmr.Stop()
                                 answer(dlg)
                             End Sub
        tmr.Start()
        act()
        tmr.Dispose()
    End Sub

    ''' <summary>
    ''' Runs act and gives the text of the message box it shows (Nothing when none).
    ''' </summary>
    Public Shared Function MessageOf(ByVal act As Action) As String
        Dim strMessage As String = Nothing
        AnswerModal(act, Sub(dlg)
                             strMessage = String.Join("|", dlg.GetType().GetFields(ANY).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(dlg))).Where(Function(t) t <> ""))
                             dlg.Close()
                         End Sub)
        Return strMessage
    End Function

    ''' <summary>
    ''' Runs act and chooses strFile in the file dialog it opens.
    ''' </summary>
    Public Shared Sub ChooseFile(ByVal act As Action, ByVal strFile As String)
        AnswerModal(act, Sub(dlg)
                             dlg.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "").Text = strFile
                             dlg.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                         End Sub)
    End Sub

    Public Shared Function Lines(ByVal lst As ListView) As String()
        Return lst.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
        Form.Dispose()
        Console.SetOut(m_oldOut)
    End Sub
End Class
