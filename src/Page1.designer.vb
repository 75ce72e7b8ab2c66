<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Page1
    Inherits Wisej.Web.Page

    'Required by the Web Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Web Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Designer = New Wisej.Web.Panel()
        Me.MouseClickStatus = New Wisej.Web.TextBox()
        Me.LocationStatus = New Wisej.Web.TextBox()
        Me.SizeStatus = New Wisej.Web.TextBox()
        Me.SuspendLayout()
        '
        'Designer
        '
        Me.Designer.Dock = Wisej.Web.DockStyle.Fill
        Me.Designer.Location = New System.Drawing.Point(0, 150)
        Me.Designer.Name = "Designer"
        Me.Designer.Size = New System.Drawing.Size(2598, 1111)
        Me.Designer.TabIndex = 0
        '
        'MouseClickStatus
        '
        Me.MouseClickStatus.AutoSize = false
        Me.MouseClickStatus.BackColor = System.Drawing.Color.Linen
        Me.MouseClickStatus.Dock = Wisej.Web.DockStyle.Top
        Me.MouseClickStatus.Font = New System.Drawing.Font("default", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.MouseClickStatus.Location = New System.Drawing.Point(0, 100)
        Me.MouseClickStatus.Name = "MouseClickStatus"
        Me.MouseClickStatus.ReadOnly = true
        Me.MouseClickStatus.Size = New System.Drawing.Size(2598, 50)
        Me.MouseClickStatus.TabIndex = 0
        '
        'LocationStatus
        '
        Me.LocationStatus.AutoSize = false
        Me.LocationStatus.BackColor = System.Drawing.Color.Linen
        Me.LocationStatus.Dock = Wisej.Web.DockStyle.Top
        Me.LocationStatus.Font = New System.Drawing.Font("default", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.LocationStatus.Location = New System.Drawing.Point(0, 50)
        Me.LocationStatus.Name = "LocationStatus"
        Me.LocationStatus.ReadOnly = true
        Me.LocationStatus.Size = New System.Drawing.Size(2598, 50)
        Me.LocationStatus.TabIndex = 1
        '
        'SizeStatus
        '
        Me.SizeStatus.AutoSize = false
        Me.SizeStatus.BackColor = System.Drawing.Color.Linen
        Me.SizeStatus.Dock = Wisej.Web.DockStyle.Top
        Me.SizeStatus.Font = New System.Drawing.Font("default", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.SizeStatus.Location = New System.Drawing.Point(0, 0)
        Me.SizeStatus.Name = "SizeStatus"
        Me.SizeStatus.ReadOnly = true
        Me.SizeStatus.Size = New System.Drawing.Size(2598, 50)
        Me.SizeStatus.TabIndex = 2
        '
        'Page1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = Wisej.Web.AutoScaleMode.Font
        Me.Controls.Add(Me.Designer)
        Me.Controls.Add(Me.MouseClickStatus)
        Me.Controls.Add(Me.LocationStatus)
        Me.Controls.Add(Me.SizeStatus)
        Me.Name = "Page1"
        Me.Size = New System.Drawing.Size(2598, 1261)
        Me.Text = "Page1"
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Designer As Wisej.Web.Panel
    Friend WithEvents MouseClickStatus As Wisej.Web.TextBox
    Friend WithEvents LocationStatus As Wisej.Web.TextBox
    Friend WithEvents SizeStatus As Wisej.Web.TextBox
End Class
