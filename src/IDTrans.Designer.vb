Partial Class IDTrans
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 145)
        Me.Button1.Size = New System.Drawing.Size(72, 24)
        Me.Button1.Text = "Hide"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(135, 145)
        Me.Button2.Size = New System.Drawing.Size(72, 24)
        Me.Button2.Text = "Exit"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Size = New System.Drawing.Size(234, 142)
        Me.Label1.Text = "This program will transfer Caller ID to your BT Headset.  If you run a program th" & _
            "at actually closes a program when you tap the 'X', then use the ""Hide"" to run thi" & _
            "s in background."
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(16, 186)
        Me.CheckBox1.Size = New System.Drawing.Size(100, 20)
        Me.CheckBox1.Text = "Enable"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(107, 186)
        Me.CheckBox2.Size = New System.Drawing.Size(100, 20)
        Me.CheckBox2.Text = "Disable"
        '
        'IDTrans
        '
        Me.ClientSize = New System.Drawing.Size(240, 268)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Menu = Me.MainMenu1
        Me.Text = "IDTransfer"

    End Sub

End Class
