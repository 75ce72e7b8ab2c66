' Builds a page whose Load handler creates ten controls of different kinds, places each at a fixed
' spot inside the Designer container and lets the user drag and resize it. Every control is wired
' to the same three handlers, which write the sender and its click, new size or new position into
' MouseClickStatus, SizeStatus and LocationStatus. Each of those keeps only the latest event of
' its kind. Designer's Paint handler draws a gray dot every 10 pixels behind the controls.
Imports System.Web
Imports Wisej.Web
Imports Wisej.Web.Ext.Barcode

Module Program
    Sub Main()
        ' The page assigned here becomes the application's main page, and its Load handler then
        ' builds all the controls.
        Application.MainPage = New Page1()
    End Sub
End Module

Public Class Page1

    ''' <summary>
    ''' Each control follows the same steps. AutoSize is turned off so the given Size holds, Movable
    ''' and ResizableEdges let the user drag and resize it, and then it is added to Designer. The
    ''' handlers are attached only after Location and Size are set, so the initial placement raises
    ''' no status update.
    ''' </summary>
    Private Sub Page1_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim cPanel1 = New Panel()
        ' With AutoSize off, the panel stays 200 by 200 until the user resizes it.
        cPanel1.AutoSize = False
        cPanel1.Movable = True
        cPanel1.ResizableEdges = AnchorStyles.All
        cPanel1.Location = New Point(400, 50)
        cPanel1.Size = New Size(200, 200)
        cPanel1.BackColor = Color.LightCyan
        Designer.Controls.Add(cPanel1)
        ' The same handlers serve every control, and sender tells them which control raised the
        ' event.
        AddHandler cPanel1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cPanel1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cPanel1.MouseClick, AddressOf Event_MouseClick


        ' The small controls share x = 100 and step down by 25 pixels from top 50 to 175. With a
        ' height of 22, that leaves a 3-pixel gap between them.
        Dim cTextBox1 = New TextBox()
        cTextBox1.AutoSize = False
        cTextBox1.Multiline = True
        cTextBox1.Movable = True
        cTextBox1.ReadOnly = True
        cTextBox1.ResizableEdges = AnchorStyles.All
        cTextBox1.Location = New Point(100, 50)
        cTextBox1.Size = New Size(200, 22)
        cTextBox1.Text = "Textbox"
        Designer.Controls.Add(cTextBox1)
        AddHandler cTextBox1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cTextBox1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cTextBox1.MouseClick, AddressOf Event_MouseClick

        Dim cDateTimePicker1 = New DateTimePicker()
        cDateTimePicker1.AutoSize = False
        cDateTimePicker1.Movable = True
        cDateTimePicker1.ResizableEdges = AnchorStyles.All
        cDateTimePicker1.Location = New Point(100, 75)
        cDateTimePicker1.Size = New Size(200, 22)
        ' Now is read once at load, so the picker shows the time the page was built.
        cDateTimePicker1.Value = Now
        Designer.Controls.Add(cDateTimePicker1)
        AddHandler cDateTimePicker1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cDateTimePicker1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cDateTimePicker1.MouseClick, AddressOf Event_MouseClick

        Dim cNumericUpDown1 = New NumericUpDown()
        cNumericUpDown1.AutoSize = False
        cNumericUpDown1.Movable = True
        cNumericUpDown1.ResizableEdges = AnchorStyles.All
        cNumericUpDown1.Location = New Point(100, 100)
        cNumericUpDown1.Size = New Size(200, 22)
        cNumericUpDown1.Value = 100
        Designer.Controls.Add(cNumericUpDown1)
        AddHandler cNumericUpDown1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cNumericUpDown1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cNumericUpDown1.MouseClick, AddressOf Event_MouseClick

        Dim cComboBox1 = New ComboBox()
        cComboBox1.AutoSize = False
        cComboBox1.Movable = True
        cComboBox1.ResizableEdges = AnchorStyles.All
        cComboBox1.Location = New Point(100, 125)
        cComboBox1.Size = New Size(200, 22)
        ' DropDown style accepts typed text, so the Text shows even though the list has no items.
        cComboBox1.DropDownStyle = ComboBoxStyle.DropDown
        cComboBox1.Text = "Combobox"
        Designer.Controls.Add(cComboBox1)
        AddHandler cComboBox1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cComboBox1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cComboBox1.MouseClick, AddressOf Event_MouseClick

        Dim cCheckBox1 = New CheckBox()
        cCheckBox1.AutoSize = False
        cCheckBox1.Movable = True
        cCheckBox1.ResizableEdges = AnchorStyles.All
        cCheckBox1.Location = New Point(100, 150)
        cCheckBox1.Size = New Size(200, 22)
        cCheckBox1.Text = "CheckBox"
        cCheckBox1.BackColor = Color.LightYellow
        Designer.Controls.Add(cCheckBox1)
        AddHandler cCheckBox1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cCheckBox1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cCheckBox1.MouseClick, AddressOf Event_MouseClick

        Dim cRadioButton1 = New RadioButton()
        cRadioButton1.AutoSize = False
        cRadioButton1.Movable = True
        cRadioButton1.ResizableEdges = AnchorStyles.All
        cRadioButton1.Location = New Point(100, 175)
        cRadioButton1.Size = New Size(200, 22)
        cRadioButton1.Text = "RadioButton"
        cRadioButton1.BackColor = Color.LightYellow
        Designer.Controls.Add(cRadioButton1)
        AddHandler cRadioButton1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cRadioButton1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cRadioButton1.MouseClick, AddressOf Event_MouseClick

        Dim cPictureBox1 = New PictureBox()
        cPictureBox1.AutoSize = False
        cPictureBox1.Movable = True
        cPictureBox1.ResizableEdges = AnchorStyles.All
        cPictureBox1.Location = New Point(400, 300)
        cPictureBox1.Size = New Size(200, 200)
        cPictureBox1.BackColor = Color.LightSalmon
        Designer.Controls.Add(cPictureBox1)
        AddHandler cPictureBox1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cPictureBox1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cPictureBox1.MouseClick, AddressOf Event_MouseClick

        Dim cBarcode1 = New Barcode()
        cBarcode1.AutoSize = False
        cBarcode1.Movable = True
        cBarcode1.ResizableEdges = AnchorStyles.All
        cBarcode1.Location = New Point(400, 550)
        cBarcode1.Size = New Size(200, 200)
        cBarcode1.BackColor = Color.WhiteSmoke
        ' UPC-A has 11 data digits plus a check digit, so the 11-digit Text below supplies only
        ' the data part.
        cBarcode1.BarcodeType = Ext.Barcode.BarcodeType.UPC_A
        cBarcode1.Text = "12345678901"
        Designer.Controls.Add(cBarcode1)
        AddHandler cBarcode1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cBarcode1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cBarcode1.MouseClick, AddressOf Event_MouseClick

        ' No address is set, so the browser shows only its LightGreen background area.
        Dim cWebBrowser1 = New WebBrowser()
        cWebBrowser1.AutoSize = False
        cWebBrowser1.Movable = True
        cWebBrowser1.ResizableEdges = AnchorStyles.All
        cWebBrowser1.Location = New Point(700, 50)
        cWebBrowser1.Size = New Size(200, 200)
        cWebBrowser1.BackColor = Color.LightGreen
        Designer.Controls.Add(cWebBrowser1)
        AddHandler cWebBrowser1.LocationChanged, AddressOf Event_LocationChanged
        AddHandler cWebBrowser1.SizeChanged, AddressOf Event_SizeChanged
        AddHandler cWebBrowser1.MouseClick, AddressOf Event_MouseClick

    End Sub

    ''' <summary>
    ''' The text is overwritten on each click, so only the most recent clicked control is shown.
    ''' </summary>
    Private Sub Event_MouseClick(sender As Object, e As MouseEventArgs)
        MouseClickStatus.Text = $"Event Mouse_Click -> {sender.ToString()}"
    End Sub

    Private Sub Event_SizeChanged(sender As Object, e As EventArgs)

        ' The sender is cast to Control to read its size. For example, a 200 by 22 text box
        ' widened to 250 shows W250:H22.
        SizeStatus.Text = $"Event Size_Changed -> {sender.ToString()} -> W{CType(sender, Control).Width}:H{CType(sender, Control).Height}"

    End Sub

    Private Sub Event_LocationChanged(sender As Object, e As EventArgs)

        ' Left and Top are measured within Designer. A text box dragged from (100, 50) to (120,
        ' 80) shows L120:T80.
        LocationStatus.Text = $"Event Location_Changed -> {sender.ToString()} -> L{CType(sender, Control).Left}:T{CType(sender, Control).Top}"

    End Sub

    Private Sub Designer_Paint(sender As Object, e As PaintEventArgs) Handles Designer.Paint

        MyBase.OnPaint(e)

        'Draw a dotted grid on Designer panel
        Try

            ' Dots start at -1 and step by this spacing up to the panel's width and height, so a
            ' width of 25 gives columns at -1, 9 and 19. Any exception while drawing is caught and
            ' ignored, so a failed paint only leaves the grid incomplete.
            Dim intdimension As Integer = 10 'Grid dot spacing

            For x As Integer = -1 To Designer.Width Step intdimension
                For y As Integer = -1 To Designer.Height Step intdimension
                    ' A 1-by-1 rectangle paints a single pixel, which forms one dot of the grid.
                    e.Graphics.FillRectangle(Brushes.Gray, x, y, 1, 1)
                Next
            Next

        Catch ex As Exception

        End Try


    End Sub

End Class
