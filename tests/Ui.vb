Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test's forms on a thread of their own, as the program's one UI thread, fails the test
''' when that thread hangs, and closes what the test left open.
''' </summary>
Public Module Ui

    Public Sub Run(ByVal body As Action)
        Dim oError As Exception = Nothing
        Dim oThread As New Thread(Sub()
                                      Try
                                          body()
                                      Catch ex As Exception
                                          oError = ex
                                      Finally
                                          For Each oForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                              oForm.Dispose()
                                          Next
                                      End Try
                                  End Sub)
        oThread.SetApartmentState(ApartmentState.STA)
        oThread.Start()
        Assert.True(oThread.Join(20000), "the UI thread hung")
        If oError IsNot Nothing Then Throw New Exception(oError.Message, oError)
    End Sub

    ''' <summary>
    ''' Handles this thread's window messages until the condition holds or the time is up.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 3000) As Boolean
        Dim dtEnd As Date = Date.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(20)
        Loop While Date.Now < dtEnd
        Return False
    End Function

    ''' <summary>
    ''' The one open form of the type, as the program opened it.
    ''' </summary>
    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' Raises an event as Windows Forms does, through the sender's own non-public On... method.
    ''' </summary>
    Public Sub Raise(ByVal sender As Object, ByVal onMethod As String, Optional ByVal e As EventArgs = Nothing)
        If e Is Nothing Then e = EventArgs.Empty
        sender.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public,
                                   Nothing, {e.GetType()}, Nothing).Invoke(sender, {e})
    End Sub

    ''' <summary>
    ''' Runs the thread's message loop until Application.Exit ends it; the action starts once the
    ''' loop runs.
    ''' </summary>
    Public Sub RunLoop(ByVal mainForm As Form, ByVal action As Action)
        Dim oStart As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler oStart.Tick, Sub()
                                    oStart.Stop()
                                    action()
                                End Sub
        oStart.Start()
        Application.Run(mainForm)
    End Sub

End Module
