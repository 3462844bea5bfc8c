Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports DPM60_win
Imports RadioStandIn

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Form1 shown on the test display as the program shows it. A Forms timer answers its message
''' boxes and file dialogs: each takes the next entry of Answers (a DialogResult for a message box,
''' a path for a file dialog, Nothing to cancel it, an Action for any other dialog).
''' </summary>
Public Class Ui
    Implements IDisposable

    Public Shared ReadOnly ProgramPort As String = Environment.GetEnvironmentVariable("PROGRAM_PORT")
    Public Shared ReadOnly RadioPort As String = Environment.GetEnvironmentVariable("RADIO_PORT")

    Public ReadOnly Form As Form1
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of Object)
    Private ReadOnly timer As New Windows.Forms.Timer With {.Interval = 30}

    Public Sub New()
        AddHandler timer.Tick, AddressOf AnswerDialogs
        timer.Start()
        Form = New Form1
        Form.Show()
        Application.DoEvents()
        Form.cmbCom.SelectedItem = ProgramPort
    End Sub

    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        For Each dlg As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf dlg Is Form1 OrElse Not dlg.Modal Then Continue For
            If dlg.GetType().Name = "MessageBoxForm" Then
                Messages.Add(dlg.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg))
                dlg.DialogResult = If(Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is DialogResult, Answers.Dequeue(), DialogResult.OK)
            ElseIf dlg.GetType().Name = "DialogForm" Then
                Dim path As String = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                If path IsNot Nothing Then
                    dlg.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                End If
                dlg.Controls.OfType(Of Button).First(Function(b) b.Text = If(path Is Nothing, "Cancel", If(dlg.Text = "Open", "Open", "Save"))).PerformClick()
            ElseIf Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is Action(Of Form) Then
                DirectCast(Answers.Dequeue(), Action(Of Form))(dlg)
            End If
        Next
    End Sub

    ''' <summary>A private field of Form1.</summary>
    Public Function Field(name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
    End Function

    ''' <summary>A private method of Form1, as the form itself calls it.</summary>
    Public Function Invoke(name As String, ParamArray args As Object()) As Object
        Return GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, args)
    End Function

    Public Function Setting(index As Integer) As ComboBox
        Return DirectCast(Field("cmbSettings"), ComboBox())(index)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
        Form.Dispose()
        Application.DoEvents()
    End Sub
End Class

''' <summary>The radio stand-in answering on the other end of the link, for one test.</summary>
Public Class RadioLink
    Implements IDisposable

    Public ReadOnly Radio As New Radio
    Public ReadOnly Log As New StringWriter
    Private ReadOnly serving As Thread

    Public Sub New(Optional setup As Action(Of Radio) = Nothing)
        Radio.Log = TextWriter.Synchronized(Log)
        If setup IsNot Nothing Then setup(Radio)
        serving = New Thread(Sub() Radio.Serve(Ui.RadioPort)) With {.IsBackground = True}
        serving.Start()
        Do Until Log.ToString().Contains("listening")
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>count bytes of the radio's memory from adr, as hex.</summary>
    Public Function Memory(adr As Integer, count As Integer) As String
        Return String.Concat(Radio.Memory.Skip(adr).Take(count).Select(Function(b) b.ToString("X2")))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Radio.Stop()
        serving.Join()
    End Sub
End Class
