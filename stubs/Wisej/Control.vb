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

        ''' <summary>Width in pixels of the band along each edge where a press resizes.</summary>
        Private Const Grip As Integer = 4

        ' The drag under way: the edges it moves (all four for a move), where the left button was
        ' pressed (on the screen) with the bounds the control had then, and whether the pointer moved.
        Private dragEdges As AnchorStyles
        Private pressedAt As Point
        Private pressedBounds As Rectangle
        Private dragged As Boolean

        ''' <summary>
        ''' The edges that a press at p (client coordinates) would drag: the resizable edges within
        ''' Grip pixels of p, else all four when the control is Movable, which moves it.
        ''' </summary>
        Private Function EdgesAt(p As Point) As AnchorStyles
            Dim edges As AnchorStyles = 0
            If p.X < Grip Then edges = edges Or AnchorStyles.Left
            If p.X >= Width - Grip Then edges = edges Or AnchorStyles.Right
            If p.Y < Grip Then edges = edges Or AnchorStyles.Top
            If p.Y >= Height - Grip Then edges = edges Or AnchorStyles.Bottom
            edges = edges And ResizableEdges
            Return If(edges = 0 AndAlso Movable, AnchorStyles.All, edges)
        End Function

        Private Shared Function CursorFor(edges As AnchorStyles) As SWF.Cursor
            Select Case edges
                Case 0 : Return SWF.Cursors.Default
                Case AnchorStyles.All : Return SWF.Cursors.SizeAll
                Case AnchorStyles.Left, AnchorStyles.Right : Return SWF.Cursors.SizeWE
                Case AnchorStyles.Top, AnchorStyles.Bottom : Return SWF.Cursors.SizeNS
                Case AnchorStyles.Top Or AnchorStyles.Left, AnchorStyles.Bottom Or AnchorStyles.Right : Return SWF.Cursors.SizeNWSE
                Case Else : Return SWF.Cursors.SizeNESW
            End Select
        End Function

        Protected Overrides Sub OnMouseDown(e As SWF.MouseEventArgs)
            MyBase.OnMouseDown(e)
            dragEdges = If(e.Button = SWF.MouseButtons.Left, EdgesAt(e.Location), 0)
            pressedAt = PointToScreen(e.Location)
            pressedBounds = Bounds
            dragged = False
        End Sub

        Protected Overrides Sub OnMouseMove(e As SWF.MouseEventArgs)
            MyBase.OnMouseMove(e)
            If dragEdges <> 0 Then
                DragToPointer()
            ElseIf Movable OrElse ResizableEdges <> 0 Then
                Cursor = CursorFor(EdgesAt(e.Location))
            End If
        End Sub

        ''' <summary>
        ''' Moves the dragged edges by the pointer's offset from where it was pressed. The pointer is
        ''' read as it is now: the mouse events queued since the press are relative to where the
        ''' control stood when they were made, which the drag has since changed.
        ''' </summary>
        Private Sub DragToPointer()
            Dim dx = MousePosition.X - pressedAt.X, dy = MousePosition.Y - pressedAt.Y
            Dim r = pressedBounds
            If dragEdges = AnchorStyles.All Then ' a move keeps the control within its parent
                r.Offset(Math.Max(-r.Left, Math.Min(dx, Parent.ClientSize.Width - r.Right)),
                         Math.Max(-r.Top, Math.Min(dy, Parent.ClientSize.Height - r.Bottom)))
            Else ' a resize moves the dragged edges, keeping the control 2 * Grip wide and high
                Dim left = r.Left, top = r.Top, right = r.Right, bottom = r.Bottom
                If dragEdges.HasFlag(AnchorStyles.Left) Then left = Math.Min(left + dx, right - 2 * Grip)
                If dragEdges.HasFlag(AnchorStyles.Right) Then right = Math.Max(right + dx, left + 2 * Grip)
                If dragEdges.HasFlag(AnchorStyles.Top) Then top = Math.Min(top + dy, bottom - 2 * Grip)
                If dragEdges.HasFlag(AnchorStyles.Bottom) Then bottom = Math.Max(bottom + dy, top + 2 * Grip)
                r = Rectangle.FromLTRB(left, top, right, bottom)
            End If
            Bounds = r
            dragged = dragged OrElse dx <> 0 OrElse dy <> 0
        End Sub

        Protected Overrides Sub OnMouseUp(e As SWF.MouseEventArgs)
            If dragEdges <> 0 Then DragToPointer()
            dragEdges = 0
            MyBase.OnMouseUp(e)
        End Sub

        ''' <summary>
        ''' A press and release is a click unless the pointer dragged the control; Windows Forms
        ''' raises the click before MouseUp, so the release's own step is taken here first.
        ''' </summary>
        Protected Overrides Sub OnMouseClick(e As SWF.MouseEventArgs)
            If dragEdges <> 0 Then DragToPointer()
            If dragged Then Return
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
            DrawText(g, Text)
        End Sub

        Protected Sub DrawText(g As Graphics, shown As String)
            SWF.TextRenderer.DrawText(g, shown, Font, ClientRectangle, ForeColor,
                                      SWF.TextFormatFlags.VerticalCenter Or SWF.TextFormatFlags.WordBreak)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

    End Class

End Namespace
