<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A Form1 shown as the program shows it, so Form1_Load has run, with Timer1 stopped so that a
''' test runs Timer1_Tick itself. A timer of its own closes every MsgBox that the game opens and
''' keeps the captions.
''' </summary>
Friend Class Game
    Implements IDisposable

    Private Const Members As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Public ReadOnly Form As New Form1()
    Public ReadOnly Captions As New List(Of String)
    Private ReadOnly closer As New Timer() With {.Interval = 50}

    Public Sub New()
        Form.Show()
        Form.Timer1.Enabled = False
        AddHandler closer.Tick, AddressOf CloseBoxes
        closer.Start()
    End Sub

    Private Sub CloseBoxes(sender As Object, e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If box IsNot Form Then
                Captions.Add(box.Text)
                box.Close()
            End If
        Next
    End Sub

    Public Sub Tick(Optional times As Integer = 1)
        For i = 1 To times
            GetType(Form1).GetMethod("Timer1_Tick", Members).Invoke(Form, {Form, EventArgs.Empty})
        Next
    End Sub

    ''' <summary>
    ''' One of Form1's private fields, such as a slot code or the missiles.
    ''' </summary>
    Default Public Property Field(name As String) As Object
        Get
            Return GetType(Form1).GetField(name, Members).GetValue(Form)
        End Get
        Set(value As Object)
            GetType(Form1).GetField(name, Members).SetValue(Form, value)
        End Set
    End Property

    Public Sub Press(key As Keys)
        Form.Form1_KeyDown(Form, New KeyEventArgs(key))
    End Sub

    Public Sub Release(key As Keys)
        Form.Form1_KeyUp(Form, New KeyEventArgs(key))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        Form.Close()
    End Sub
End Class
