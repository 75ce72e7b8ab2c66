' Stand-in for the Wisej framework (Wisej.Web), which no package registry serves: the page, the
' controls that GenericDemo uses and Application.MainPage, built on Mono's System.Windows.Forms.
Imports SWF = System.Windows.Forms

Namespace Web

    ''' <summary>A page: raises Load once when first shown; its Text is the window's title.</summary>
    Public Class Page
        Inherits Control

        Private loaded As Boolean

        Public Event Load As EventHandler

        Public Property AutoScaleDimensions As SizeF
        Public Property AutoScaleMode As AutoScaleMode

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Visible AndAlso Not loaded Then
                loaded = True
                RaiseEvent Load(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub PaintContent(g As Graphics)
        End Sub
    End Class

    Public Class Panel
        Inherits Control
    End Class

    Public Class PictureBox
        Inherits Control
    End Class

    Public Class WebBrowser
        Inherits Control
    End Class

    Public Class CheckBox
        Inherits Control
    End Class

    Public Class RadioButton
        Inherits Control
    End Class

    Public Class TextBox
        Inherits Control

        Public Property Multiline As Boolean
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class ComboBox
        Inherits Control

        Public Property DropDownStyle As ComboBoxStyle
    End Class

    Public Class DateTimePicker
        Inherits Control

        Private _value As Date

        Public Property Value As Date
            Get
                Return _value
            End Get
            Set(value As Date)
                _value = value
                Text = value.ToString()
            End Set
        End Property
    End Class

    Public Class NumericUpDown
        Inherits Control

        Private _value As Decimal

        Public Property Value As Decimal
            Get
                Return _value
            End Get
            Set(value As Decimal)
                _value = value
                Text = value.ToString()
            End Set
        End Property
    End Class

    Public NotInheritable Class Application

        Private Shared _mainPage As Page

        ''' <summary>
        ''' Setting it shows the page filling a window as large as the screen's working area and
        ''' runs that window until it is closed: the stand-in for the browser session.
        ''' </summary>
        Public Shared Property MainPage As Page
            Get
                Return _mainPage
            End Get
            Set(value As Page)
                _mainPage = value
                Dim window As New SWF.Form With {
                    .Text = value.Text,
                    .StartPosition = SWF.FormStartPosition.Manual,
                    .Bounds = SWF.Screen.PrimaryScreen.WorkingArea
                }
                value.Dock = DockStyle.Fill
                window.Controls.Add(value)
                SWF.Application.Run(window)
            End Set
        End Property

    End Class

End Namespace
