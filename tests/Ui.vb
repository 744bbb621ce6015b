Imports System.Collections.Concurrent
Imports System.Threading
Imports Xunit

' Two Windows Forms tests at once crash libgdiplus.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One long-lived STA thread that plays the first running copy: it takes the mutex "app476" before
''' anything else, and every Form1 that should start normally is made on it (a mutex is re-entrant
''' for the thread that owns it, and Form1 never releases it).
''' </summary>
Module Ui
    Private ReadOnly Work As New BlockingCollection(Of Action)

    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim t As New Thread(Sub()
                                Dim held As New Mutex(False, "app476")
                                held.WaitOne(0)
                                For Each item In Work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Runs the action on the first copy's thread and rethrows what it threw.</summary>
    Sub Run(action As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        Work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         ' Lets a closed form's window leave the X server before the next test.
                         System.Windows.Forms.Application.DoEvents()
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(60000) Then Throw New TimeoutException("The UI thread did not finish within a minute.")
        If failure IsNot Nothing Then Throw New Exception("On the UI thread: " & failure.Message, failure)
    End Sub

    ''' <summary>Runs xdotool with the given arguments and returns what it printed.</summary>
    Function XDoTool(arguments As String) As String
        Dim info As New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Trim()
        End Using
    End Function
End Module
