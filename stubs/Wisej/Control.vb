' Stand-in for the Wisej framework (Wisej.Web), which no package registry serves: the base
' control, its event arguments and enums, built on Mono's System.Windows.Forms.
Imports SWF = System.Windows.Forms

Namespace Web

    Public Enum DockStyle
        Top = SWF.DockStyle.Top
        Fill = SWF.DockStyle.Fill
    End Enum

    <Flags>
    Public Enum AnchorStyles
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
        All = Top Or Bottom Or Left Or Right
    End Enum

    Public Enum AutoScaleMode
        Font = SWF.AutoScaleMode.Font
    End Enum

    Public Enum ComboBoxStyle
        DropDown = SWF.ComboBoxStyle.DropDown
    End Enum

    Public Class MouseEventArgs
        Inherits SWF.MouseEventArgs

        Public Sub New(e As SWF.MouseEventArgs)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
        End Sub
    End Class

    Public Class PaintEventArgs
        Inherits SWF.PaintEventArgs

        Public Sub New(e As SWF.PaintEventArgs)
            MyBase.New(e.Graphics, e.ClipRectangle)
        End Sub
    End Class

    Public Delegate Sub MouseEventHandler(sender As Object, e As MouseEventArgs)
    Public Delegate Sub PaintEventHandler(sender As Object, e As PaintEventArgs)

    ''' <summary>
    ''' Base of every control: shows its Text over its BackColor and raises MouseClick and Paint
    ''' with the Wisej argument types whenever Windows Forms raises its own.
    ''' </summary>
    Public Class Control
        Inherits SWF.Control

        Public Shadows Event MouseClick As MouseEventHandler
        Public Shadows Event Paint As PaintEventHandler

        Public Property Movable As Boolean
        Public Property ResizableEdges As AnchorStyles

        Public Sub New()
            ResizeRedraw = True
        End Sub

        Public Shadows Property Dock As DockStyle
            Get
                Return CType(MyBase.Dock, DockStyle)
            End Get
            Set(value As DockStyle)
                MyBase.Dock = CType(value, SWF.DockStyle)
            End Set
        End Property

        Protected Overrides Sub OnMouseClick(e As SWF.MouseEventArgs)
            MyBase.OnMouseClick(e)
            RaiseEvent MouseClick(Me, New MouseEventArgs(e))
        End Sub

        Protected Overrides Sub OnPaint(e As SWF.PaintEventArgs)
            PaintContent(e.Graphics)
            MyBase.OnPaint(e)
            RaiseEvent Paint(Me, New PaintEventArgs(e))
        End Sub

        ''' <summary>Draws what the control shows over its BackColor: its Text.</summary>
        Protected Overridable Sub PaintContent(g As Graphics)
            SWF.TextRenderer.DrawText(g, Text, Font, ClientRectangle, ForeColor,
                                      SWF.TextFormatFlags.VerticalCenter Or SWF.TextFormatFlags.WordBreak)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

    End Class

End Namespace
