Imports System.Threading

' The screens share the program's module state and the serial line, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test's screens the way the program does: on a UI thread of its own, whose message
''' loop the test pumps while it waits for what the screen shows.
''' </summary>
Public Module Screen
    Public Sub OnUiThread(ByVal test As Action)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(Sub()
                                 Try
                                     test()
                                 Catch ex As Exception
                                     failure = ex
                                 Finally
                                     For Each form In Application.OpenForms.Cast(Of Form)().ToList()
                                         form.Close()
                                     Next
                                 End Try
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()
        If failure IsNot Nothing Then
            Throw New Exception(failure.Message, failure)
        End If
    End Sub

    Public Sub PumpUntil(ByVal condition As Func(Of Boolean), Optional ByVal what As String = "the screen", Optional ByVal timeoutMs As Integer = 20000)
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Do Until condition()
            If clock.ElapsedMilliseconds > timeoutMs Then
                Throw New TimeoutException("waited in vain for " & what)
            End If
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Public Sub Pump(ByVal milliseconds As Integer)
        Dim clock = Diagnostics.Stopwatch.StartNew()
        Do While clock.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Starts the program's main window, chooses the language and presses the screen's button.
    ''' </summary>
    Public Function OpenFromMain(Of T As Form)(ByVal language As Byte, ByVal button As Func(Of MainForm, Button)) As T
        Dim main As New MainForm()
        main.Show()
        If language = 1 Then main.RadioButton2.Checked = True Else main.RadioButton1.Checked = True
        button(main).PerformClick()
        Return WaitForScreen(Of T)()
    End Function

    ''' <summary>
    ''' Waits until a window of type T is open and visible, and returns it.
    ''' </summary>
    Public Function WaitForScreen(Of T As Form)() As T
        Dim screen As T = Nothing
        PumpUntil(Function()
                      screen = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                      Return screen IsNot Nothing AndAlso screen.Visible
                  End Function, GetType(T).Name)
        Return screen
    End Function
End Module
