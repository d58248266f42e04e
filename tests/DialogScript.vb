Imports System.Reflection

''' <summary>
''' Answers the modal dialogs and message boxes that the code under test shows: a WinForms timer
''' waits for the open form whose caption or message holds the next step's text, then runs the
''' step's action on it. A step not met, or a dialog not expected, ends the run after 20 seconds.
''' </summary>
Friend Class DialogScript
    Implements IDisposable

    Private ReadOnly Steps As New Queue(Of Tuple(Of String, Action(Of Form)))
    Private ReadOnly Handled As New List(Of Form)
    Private ReadOnly Seen As New List(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 50}
    Private Waited As Integer

    Public Sub New()
        Ticker.Start()
    End Sub

    Public Function [On](ByVal text As String, ByVal action As Action(Of Form)) As DialogScript
        Steps.Enqueue(Tuple.Create(text, action))
        Return Me
    End Function

    Public Sub AssertDone()
        Assert.Empty(Steps.Select(Function(s) s.Item1))
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Dim waiting = Application.OpenForms.Cast(Of Form).Reverse().Where(Function(w) w.Visible AndAlso Not Handled.Contains(w))
        Dim nextStep = If(Steps.Count = 0, Nothing, Steps.Peek())
        Dim f = If(nextStep Is Nothing, Nothing, waiting.FirstOrDefault(Function(w) Describe(w).Contains(nextStep.Item1)))
        If f IsNot Nothing Then
            Steps.Dequeue()
            Waited = 0
            Handled.Add(f)
            If Not Seen.Contains(f) Then
                Seen.Add(f)
                AddHandler f.VisibleChanged, Sub() If Not f.Visible Then Handled.Remove(f)
            End If
            f.BeginInvoke(nextStep.Item2, f)
        ElseIf nextStep IsNot Nothing OrElse waiting.Any() Then
            Waited += Ticker.Interval
            If Waited > 20000 Then
                Console.Error.WriteLine("Expected " & If(nextStep Is Nothing, "no dialog", """" & nextStep.Item1 & """") &
                    "; open: " & String.Join(" | ", waiting.Select(AddressOf Describe)))
                Environment.Exit(3)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposes what it answered: under Mono an undisposed message box crashes the finalizer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
        For Each f In Seen
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' A form's caption and, for one of Mono's message boxes, its message.
    ''' </summary>
    Public Shared Function Describe(ByVal f As Form) As String
        Dim message = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return f.Text & If(message Is Nothing, "", vbLf & CStr(message.GetValue(f)))
    End Function

    Public Shared Sub Click(ByVal f As Form, ByVal text As String)
        Find(Of Button)(f, Function(b) b.Text = text).PerformClick()
    End Sub

    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return Find(Of T)(parent, Function(c) c.Name = name)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            Dim found = If(TypeOf c Is T AndAlso match(CType(c, T)), CType(c, T), Find(Of T)(c, match))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Points the user's application-data folder at a new empty folder and returns the path of
    ''' VALNETIA.ini in it.
    ''' </summary>
    Public Shared Function FreshIniFile() As String
        Dim home = IO.Path.Combine(IO.Path.GetTempPath(), "welbenex-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(home)
        ' Mono keeps the HOME it started with, but reads XDG_CONFIG_HOME on every call.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", IO.Path.Combine(home, ".config"))
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "VALNETIA", "VALNETIA.ini")
    End Function
End Class
