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

    Public Function CallPrivate(ByVal strName As String, ByVal ParamArray args() As Object) As Object
        Return Form.GetType().GetMethod(strName, ANY).Invoke(Form, args)
    End Function

    ''' <summary>
    ''' Raises the device timer's Tick n times.
    ''' </summary>
    Public Sub Tick(Optional ByVal n As Integer = 1)
        Dim tmr As Timer = Ctl(Of Timer)("tmrDevice")
        For i As Integer = 1 To n
            GetType(Timer).GetMethod("OnTick", ANY).Invoke(tmr, New Object() {EventArgs.Empty})
        Next
    End Sub

    Public Sub Click(ByVal strName As String)
        Ctl(Of Button)(strName).PerformClick()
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
