<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Acts on the windows a test expects, in order, from a timer that ticks inside their modal
''' loops. A window that no step expects is recorded as a fault and closed, so no test hangs.
''' </summary>
Friend Class Driver
    Implements IDisposable

    Private ReadOnly mSteps As New Queue(Of KeyValuePair(Of String, Func(Of Form, Boolean)))
    Private ReadOnly mTimer As New Timer With {.Interval = 100}
    Private mIdleTicks As Integer

    ''' <summary>Title and text of each window a step acted on, in order.</summary>
    Public ReadOnly Seen As New List(Of String)
    Public ReadOnly Faults As New List(Of String)

    Public Sub New()
        AddHandler mTimer.Tick, AddressOf Tick
        mTimer.Start()
    End Sub

    ''' <summary>Queues an action for the next window titled Title; it returns False to wait.</summary>
    Public Function [On](ByVal Title As String, ByVal Action As Func(Of Form, Boolean)) As Driver
        mSteps.Enqueue(New KeyValuePair(Of String, Func(Of Form, Boolean))(Title, Action))
        Return Me
    End Function

    Public Function [On](ByVal Title As String, ByVal Action As Action(Of Form)) As Driver
        Return [On](Title, Function(f)
                               Action(f)
                               Return True
                           End Function)
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim Top As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Visible Then Top = f
        Next
        mIdleTicks += 1
        If Top Is Nothing OrElse mIdleTicks < 3 Then Return
        If mSteps.Count > 0 AndAlso Top.Text = mSteps.Peek().Key Then
            Dim Text As String = Top.Text & ": " & TextOf(Top)
            If mSteps.Peek().Value(Top) Then
                Seen.Add(Text)
                mSteps.Dequeue()
                mIdleTicks = 0
                Return
            End If
        End If
        If mIdleTicks > 300 Then
            Console.Error.WriteLine("Driver: stuck at " & Top.Text & "; " & String.Join("; ", Faults))
            Environment.Exit(3)
        ElseIf mIdleTicks Mod 50 = 0 Then
            Faults.Add("unexpected " & Top.Text & ": " & TextOf(Top))
            mSteps.Clear()
            Top.Close()
        End If
    End Sub

    ''' <summary>Fails the test if a step was left over or a window came that no step expected.</summary>
    Public Sub Finish()
        Assert.Empty(Faults)
        Assert.Empty(mSteps.Select(Function(s) s.Key))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub

    ''' <summary>The text of a message box, read from where Mono's MessageBox keeps it.</summary>
    Public Shared Function TextOf(ByVal f As Form) As String
        Dim Field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(Field Is Nothing, "", CStr(Field.GetValue(f)))
    End Function

    ''' <summary>Clicks the enabled button captioned Caption, once the click can happen.</summary>
    Public Shared Function Press(ByVal Caption As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim Target As Button = Find(Of Button)(f, Function(b) b.Text.Replace("&", "") = Caption)
                   If Target Is Nothing OrElse Not Target.Enabled Then Return False
                   f.BeginInvoke(New MethodInvoker(AddressOf Target.PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>Runs Action from the window's message loop, where it may open a modal window.</summary>
    Public Shared Function Post(ByVal Window As Form, ByVal Action As Action) As Boolean
        Window.BeginInvoke(Action)
        Return True
    End Function

    ''' <summary>Takes the focus from Window to a window titled Elsewhere, as a user switching away does.</summary>
    Public Shared Function Elsewhere(ByVal Window As Form) As Boolean
        Return Post(Window, Sub()
                                Dim Other As New Form With {.Text = "Elsewhere"}
                                Other.Show()
                                Other.Activate()
                            End Sub)
    End Function

    ''' <summary>Queues the close of the window that Elsewhere opened and the return to the window titled Title.</summary>
    Public Function Back(ByVal Title As String) As Driver
        Return [On]("Elsewhere", Sub(f) f.Close()).On(Title, Sub(f) f.Activate())
    End Function

    ''' <summary>Types Value into the window's text box and presses OK.</summary>
    Public Shared Function Enter(ByVal Value As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim Box As TextBox = Find(Of TextBox)(f, Function(t) True)
                   If Box Is Nothing Then Return False
                   Box.Text = Value
                   Return Press("OK")(f)
               End Function
    End Function

    ''' <summary>Runs the host stand-in's start with Args and returns what it printed.</summary>
    Public Shared Function RunHost(ByVal ParamArray Args() As String) As String
        Dim Out As New StringWriter
        Dim Before As TextWriter = Console.Out
        Console.SetOut(Out)
        Try
            Assert.Equal(0, Host.Program.Main(Args))
        Finally
            Console.SetOut(Before)
        End Try
        Return Out.ToString()
    End Function

    ''' <summary>The host stand-in's sample flowsheet, laid beside the tests by the build.</summary>
    Public Shared ReadOnly Sample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.flowsheet")

    ''' <summary>A flowsheet file made of Lines, in a new folder.</summary>
    Public Shared Function Flowsheet(ByVal ParamArray Lines() As String) As String
        Dim File As String = Path.Combine(NewFolder(), "test.flowsheet")
        IO.File.WriteAllLines(File, Lines)
        Return File
    End Function

    ''' <summary>A new empty folder for a test's working files.</summary>
    Public Shared Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    Public Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Match As Func(Of T, Boolean)) As T
        For Each c As Control In Parent.Controls
            If TypeOf c Is T AndAlso Match(DirectCast(c, T)) Then Return DirectCast(c, T)
            Dim Inner As T = Find(c, Match)
            If Inner IsNot Nothing Then Return Inner
        Next
        Return Nothing
    End Function
End Class
