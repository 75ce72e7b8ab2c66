Imports System.Runtime.ExceptionServices
Imports Xunit
Imports SWF = System.Windows.Forms

''' <summary>
''' Each test drives the program's own window through RunProgram, then reads status lines and drawn
''' pixels from the page's controls.
''' </summary>
Public Class Page1Tests

    ''' <summary>
    ''' Starts the program through Program.Main, runs check on its page once the window is idle,
    ''' then closes the window; what check throws fails the test.
    ''' </summary>
    Private Shared Sub RunProgram(check As Action(Of Page1))
        ' failure carries the check's exception out of the Idle handler, which runs inside the
        ' message loop, so it can be rethrown once the loop ends with its original stack trace.
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim onIdle As EventHandler = Nothing
        onIdle = Sub(sender, e)
                     ' The handler removes itself first so the check runs only on the first Idle;
                     ' Idle events raised while the window closes would otherwise run it again.
                     RemoveHandler SWF.Application.Idle, onIdle
                     Dim page = CType(Wisej.Web.Application.MainPage, Page1)
                     Try
                         check(page)
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     End Try
                     ' The window is closed whether or not the check failed, which ends the
                     ' message loop that SWF.Application.Run started in the MainPage setter.
                     page.FindForm().Close()
                 End Sub
        AddHandler SWF.Application.Idle, onIdle
        Program.Main()
        ' Rethrown after the loop so the failure reaches xUnit from the test method itself.
        failure?.Throw()
    End Sub

    ''' <summary>Puts the pointer at (x, y) in the control and sends it a left button press and release.</summary>
    Private Shared Sub Click(control As SWF.Control, x As Integer, y As Integer)
        ' The pointer is placed before the messages because Control's drag code reads
        ' MousePosition. With the pointer unchanged between press and release, dx and dy stay 0,
        ' so the release counts as a click.
        SWF.Cursor.Position = control.PointToScreen(New Point(x, y))
        Dim wndProc = GetType(SWF.Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each message In {&H201, &H202} ' WM_LBUTTONDOWN, WM_LBUTTONUP
            ' A wParam of 1 marks the left button as held on the press. lParam packs y in the high
            ' word and x in the low word, so (100, 100) gives &H640064.
            wndProc.Invoke(control, {SWF.Message.Create(control.Handle, message, New IntPtr(If(message = &H201, 1, 0)), New IntPtr(y << 16 Or x))})
        Next
    End Sub

    <Fact>
    Public Sub StartShowsTheTenSamplesInDesignerAndEmptyStatusLines()
        RunProgram(Sub(page)
                       Assert.Equal({"Panel 400,50", "TextBox 100,50", "DateTimePicker 100,75", "NumericUpDown 100,100",
                                     "ComboBox 100,125", "CheckBox 100,150", "RadioButton 100,175", "PictureBox 400,300",
                                     "Barcode 400,550", "WebBrowser 700,50"},
                                    page.Designer.Controls.Cast(Of SWF.Control).Select(Function(c) $"{c.GetType().Name} {c.Left},{c.Top}"))
                       Assert.Equal({"", "", ""}, {page.SizeStatus.Text, page.LocationStatus.Text, page.MouseClickStatus.Text})
                       ' Index 8 is the Barcode, by the order asserted above.
                       Dim barcode = page.Designer.Controls(8)
                       Using surface As New Bitmap(barcode.Width, barcode.Height)
                           barcode.DrawToBitmap(surface, barcode.ClientRectangle)
                           ' At least one black pixel in row 20 shows that bars were drawn, not
                           ' only the background.
                           Assert.Contains(Color.Black.ToArgb(), Enumerable.Range(0, barcode.Width).Select(Function(x) surface.GetPixel(x, 20).ToArgb()))
                       End Using
                   End Sub)
    End Sub

    <Fact>
    Public Sub MovingASampleWritesLocationStatusOnly()
        RunProgram(Sub(page)
                       page.Designer.Controls(0).Location = New Point(450, 90)
                       Assert.Equal("Event Location_Changed -> Wisej.Web.Panel -> L450:T90", page.LocationStatus.Text)
                       ' The change was only a move, so the size line must stay empty.
                       Assert.Equal("", page.SizeStatus.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ResizingASampleWritesSizeStatus()
        RunProgram(Sub(page)
                       page.Designer.Controls(1).Size = New Size(230, 40)
                       Assert.Equal("Event Size_Changed -> Wisej.Web.TextBox -> W230:H40", page.SizeStatus.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ClickingASampleWritesMouseClickStatus()
        RunProgram(Sub(page)
                       Click(page.Designer.Controls(0), 100, 100)
                       Assert.Equal("Event Mouse_Click -> Wisej.Web.Panel", page.MouseClickStatus.Text)
                       ' A click without pointer movement must not count as a move.
                       Assert.Equal("", page.LocationStatus.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub DesignerIsPaintedWithAGridOfGrayDots()
        RunProgram(Sub(page)
                       ' DrawToBitmap renders an off-screen copy, so other windows over the screen
                       ' do not change the pixels read.
                       Using surface As New Bitmap(page.Designer.Width, page.Designer.Height)
                           page.Designer.DrawToBitmap(surface, page.Designer.ClientRectangle)
                           Assert.Equal(Color.Gray.ToArgb(), surface.GetPixel(9, 9).ToArgb())
                           Assert.NotEqual(Color.Gray.ToArgb(), surface.GetPixel(4, 4).ToArgb())
                       End Using
                   End Sub)
    End Sub

End Class
