Imports System.Drawing
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Each test builds its Form1 inside Ui.Run, so it runs on the worker thread that already holds the
''' "app476" mutex and starts as the first copy.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Loads the page file and returns its colour at (162, 250); the relative path resolves because
    ''' Ui sets the current directory to the build folder.
    ''' </summary>
    Private Shared Function PageColour(page As Integer) As Integer
        Using picture As New Bitmap("images/Lr" & page & ".png")
            Return picture.GetPixel(162, 250).ToArgb()
        End Using
    End Function

    ''' <summary>Checks which page picture shows at point (x, y) of the left and the right page.</summary>
    Private Shared Sub AssertPages(form As RayBook01.Form1, frame As String, x As Integer, y As Integer, left As Integer, right As Integer)
        ' The expected colour is always read at (162, 250) of the page file, whatever x and y are,
        ' so a page can only be recognised where it shows that same colour.
        Assert.True(PageColour(left) = CType(form.picOnScreenH.Image, Bitmap).GetPixel(x, y).ToArgb(), frame & ": left page is not Lr" & left & " at " & x & "," & y)
        Assert.True(PageColour(right) = CType(form.picOnScreenM.Image, Bitmap).GetPixel(x, y).ToArgb(), frame & ": right page is not Lr" & right & " at " & x & "," & y)
    End Sub

    <Fact>
    Public Sub PagesTurnFrameByFrameAndLoop()
        Ui.Run(Sub()
                   Dim form As New RayBook01.Form1()
                   form.Show()
                   ' With the timer off, frames advance only through explicit DisplayImage1 calls,
                   ' so each assertion lands on a known frame.
                   form.Timer1.Enabled = False
                   Assert.Equal(0, form.Cnt)
                   AssertPages(form, "after Load", 162, 250, 0, 0)
                   Dim ticks = Sub(count As Integer)
                                   For i = 1 To count
                                       form.DisplayImage1()
                                   Next
                               End Sub
                   ' Holds the images shown before the first tick, so the test can check
                   ' afterwards that the form disposed of them.
                   Dim shown = {form.picOnScreenH.Image, form.picOnScreenM.Image}
                   ticks(1)
                   AssertPages(form, "frame 1", 162, 250, 0, 1)
                   For Each page In shown
                       ' A disposed GDI+ Bitmap throws ArgumentException when Width is read, so
                       ' this proves the old images were released.
                       Assert.Throws(Of ArgumentException)(Function() page.Width)
                   Next
                   ' Frame 1 plus 9 more ticks is frame 10, halfway through a turn: the lifted
                   ' page still shows Lr1 at the left, and Lr3 shows beneath it at the right.
                   ticks(9)
                   AssertPages(form, "frame 10, lifting page", 20, 250, 0, 1)
                   AssertPages(form, "frame 10, page beneath", 310, 250, 0, 3)
                   ticks(2)
                   AssertPages(form, "frame 12, landing page", 300, 250, 2, 3)
                   ' At frame 12 the landing page covers x = 300 but not x = 50, where the edge is
                   ' raised and Lr0 and Lr3 still show.
                   AssertPages(form, "frame 12, behind its raised edge", 50, 250, 0, 3)
                   ticks(2)
                   AssertPages(form, "frame 14", 162, 250, 2, 3)
                   ticks(10)
                   AssertPages(form, "frame 24", 162, 250, 4, 5)
                   ticks(10)
                   AssertPages(form, "frame 34", 162, 250, 6, 7)
                   ticks(10)
                   AssertPages(form, "frame 44", 162, 250, 8, 9)
                   ticks(10)
                   ' After frame 54, 6 more ticks make 60 in all, which wraps the book back to
                   ' pages 0 and 1 and leaves Cnt at 1.
                   AssertPages(form, "frame 54", 162, 250, 10, 0)
                   ticks(6)
                   AssertPages(form, "after frame 59", 162, 250, 0, 1)
                   Assert.Equal(1, form.Cnt)
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ClickOnLeftPageClosesAndStopsTimer()
        Ui.Run(Sub()
                   Dim form As New RayBook01.Form1()
                   form.Show()
                   Application.DoEvents()
                   ' The click goes to the X window of the left picture box, and --sync waits
                   ' until the pointer has moved there.
                   XDoTool("mousemove --sync --window " & form.picOnScreenH.Handle.ToString() & " 100 100 click 1")
                   ' Polls for up to 10 seconds and pumps messages so the form can handle the
                   ' click and close.
                   Dim stopAt = DateTime.Now.AddSeconds(10)
                   While Not form.IsDisposed AndAlso DateTime.Now < stopAt
                       Application.DoEvents()
                       Thread.Sleep(20)
                   End While
                   Assert.True(form.IsDisposed, "a click on the left page left the window open")
                   Assert.False(form.Timer1.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub SecondCopyShowsMessageAndCloses()
        ' Once the first copy's thread has run anything, it holds "app476".
        Ui.Run(Sub()
               End Sub)
        Dim message As String = Nothing
        Dim closed As Boolean
        ' A new thread does not own "app476", so the Form1 made on it behaves as a second copy.
        Dim second As New Thread(Sub()
                                     ' This timer runs on the second thread's message loop and,
                                     ' every 200 ms, closes the first open form that is not a
                                     ' Form1, after reading the private field msgbox_text from it.
                                     Dim dismiss As New System.Windows.Forms.Timer() With {.Interval = 200}
                                     AddHandler dismiss.Tick, Sub()
                                                                  For Each open As Form In Application.OpenForms
                                                                      If Not TypeOf open Is RayBook01.Form1 Then
                                                                          message = CStr(open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(open))
                                                                          open.Close()
                                                                          Exit For
                                                                      End If
                                                                  Next
                                                              End Sub
                                     dismiss.Start()
                                     Dim form As New RayBook01.Form1()
                                     AddHandler form.FormClosed, Sub() closed = True
                                     ' Blocks until the form closes, which also ends the loop that
                                     ' drives the dismiss timer.
                                     Application.Run(form)
                                     dismiss.Dispose()
                                     Application.DoEvents()
                                 End Sub)
        ' A background thread cannot keep the test process alive if the second copy hangs.
        second.IsBackground = True
        ' Windows Forms needs an STA thread.
        second.SetApartmentState(ApartmentState.STA)
        second.Start()
        Assert.True(second.Join(20000), "the second copy did not close")
        Assert.Equal("すでにアプリケーションRAY BOOKは起動しています", message)
        Assert.True(closed)
    End Sub
End Class
