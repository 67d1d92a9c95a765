Partial Public Class Form1
    Inherits System.Windows.Forms.Form

Public WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PROCEED As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
Friend WithEvents CANCEL2 As System.Windows.Forms.Button
    Friend WithEvents CANCEL As System.Windows.Forms.Button

'Form overrides dispose to clean up the component list.
Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
        If Not (components Is Nothing) Then
            components.Dispose()
        End If
    End If
    MyBase.Dispose(disposing)
End Sub

'Required by the Win Form Designer
Private components As System.ComponentModel.IContainer

'NOTE: The following procedure is required by the Windows Form Designer
'It can be modified using the Windows Form Designer.
'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.CANCEL2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ListBox2
        '
        Me.ListBox2.Cursor = System.Windows.Forms.Cursors.UpArrow
        Me.ListBox2.Location = New System.Drawing.Point(56, 64)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(432, 160)
        Me.ListBox2.TabIndex = 0
        '
        'CANCEL2
        '
        Me.CANCEL2.Location = New System.Drawing.Point(512, 64)
        Me.CANCEL2.Name = "CANCEL2"
        Me.CANCEL2.TabIndex = 1
        Me.CANCEL2.Text = "&Cancel"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(598, 273)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.CANCEL2, Me.ListBox2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.ImeMode = System.Windows.Forms.ImeMode.On
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "L.o.c.i.s"
        Me.ResumeLayout(False)

    End Sub

End Class
