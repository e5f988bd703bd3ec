<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGPS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.btn_Start = New System.Windows.Forms.Button()
        Me.cbPort = New System.Windows.Forms.ComboBox()
        Me.txt_Long = New System.Windows.Forms.TextBox()
        Me.txt_Lat = New System.Windows.Forms.TextBox()
        Me.sPort = New System.IO.Ports.SerialPort(Me.components)
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ListBox1)
        Me.GroupBox5.Controls.Add(Me.txtPort)
        Me.GroupBox5.Controls.Add(Me.btn_Start)
        Me.GroupBox5.Controls.Add(Me.cbPort)
        Me.GroupBox5.Controls.Add(Me.txt_Long)
        Me.GroupBox5.Controls.Add(Me.txt_Lat)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(12, 56)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(1041, 535)
        Me.GroupBox5.TabIndex = 59
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "GPS Module"
        '
        'txtPort
        '
        Me.txtPort.BackColor = System.Drawing.Color.Black
        Me.txtPort.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPort.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txtPort.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPort.Location = New System.Drawing.Point(177, 65)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(80, 18)
        Me.txtPort.TabIndex = 69
        Me.txtPort.Text = "Serial Port:"
        '
        'btn_Start
        '
        Me.btn_Start.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btn_Start.ForeColor = System.Drawing.Color.Black
        Me.btn_Start.Location = New System.Drawing.Point(285, 121)
        Me.btn_Start.Name = "btn_Start"
        Me.btn_Start.Size = New System.Drawing.Size(99, 31)
        Me.btn_Start.TabIndex = 70
        Me.btn_Start.Text = "Update"
        Me.btn_Start.UseVisualStyleBackColor = True
        '
        'cbPort
        '
        Me.cbPort.FormattingEnabled = True
        Me.cbPort.Location = New System.Drawing.Point(263, 62)
        Me.cbPort.Name = "cbPort"
        Me.cbPort.Size = New System.Drawing.Size(121, 26)
        Me.cbPort.TabIndex = 60
        '
        'txt_Long
        '
        Me.txt_Long.BackColor = System.Drawing.Color.LightGray
        Me.txt_Long.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txt_Long.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Long.Location = New System.Drawing.Point(6, 143)
        Me.txt_Long.Name = "txt_Long"
        Me.txt_Long.Size = New System.Drawing.Size(145, 26)
        Me.txt_Long.TabIndex = 20
        Me.txt_Long.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Lat
        '
        Me.txt_Lat.BackColor = System.Drawing.Color.LightGray
        Me.txt_Lat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txt_Lat.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Lat.Location = New System.Drawing.Point(6, 62)
        Me.txt_Lat.Name = "txt_Lat"
        Me.txt_Lat.Size = New System.Drawing.Size(145, 26)
        Me.txt_Lat.TabIndex = 16
        Me.txt_Lat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'sPort
        '
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(978, 597)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 60
        Me.btnOK.Text = "&OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 18
        Me.ListBox1.Location = New System.Drawing.Point(420, 25)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(615, 490)
        Me.ListBox1.TabIndex = 71
        '
        'frmGPS
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1065, 632)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGPS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GPS"
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_Long As System.Windows.Forms.TextBox
    Friend WithEvents txt_Lat As System.Windows.Forms.TextBox
    Friend WithEvents cbPort As System.Windows.Forms.ComboBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents btn_Start As System.Windows.Forms.Button
    Friend WithEvents sPort As System.IO.Ports.SerialPort
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
End Class
