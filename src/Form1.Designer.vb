<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnView As System.Windows.Forms.Button
    Public WithEvents btnBrowse As System.Windows.Forms.Button
    Public WithEvents txtParcelFile As System.Windows.Forms.TextBox
    Public WithEvents Command_Exit As System.Windows.Forms.Button
    Public WithEvents Command_Run As System.Windows.Forms.Button
    Public WithEvents Text_Password As System.Windows.Forms.TextBox
    Public WithEvents Text_Userid As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnView = New System.Windows.Forms.Button
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtParcelFile = New System.Windows.Forms.TextBox
        Me.Command_Exit = New System.Windows.Forms.Button
        Me.Command_Run = New System.Windows.Forms.Button
        Me.Text_Password = New System.Windows.Forms.TextBox
        Me.Text_Userid = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.SystemColors.Control
        Me.btnView.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnView.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnView.Location = New System.Drawing.Point(224, 232)
        Me.btnView.Name = "btnView"
        Me.btnView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnView.Size = New System.Drawing.Size(129, 33)
        Me.btnView.TabIndex = 6
        Me.btnView.Text = "View Parcel File"
        Me.btnView.UseVisualStyleBackColor = False
        '
        'btnBrowse
        '
        Me.btnBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBrowse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowse.Location = New System.Drawing.Point(336, 184)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnBrowse.Size = New System.Drawing.Size(97, 25)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = False
        '
        'txtParcelFile
        '
        Me.txtParcelFile.AcceptsReturn = True
        Me.txtParcelFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtParcelFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParcelFile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParcelFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParcelFile.Location = New System.Drawing.Point(16, 184)
        Me.txtParcelFile.MaxLength = 0
        Me.txtParcelFile.Name = "txtParcelFile"
        Me.txtParcelFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParcelFile.Size = New System.Drawing.Size(313, 21)
        Me.txtParcelFile.TabIndex = 2
        '
        'Command_Exit
        '
        Me.Command_Exit.BackColor = System.Drawing.SystemColors.Control
        Me.Command_Exit.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command_Exit.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command_Exit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command_Exit.Location = New System.Drawing.Point(112, 232)
        Me.Command_Exit.Name = "Command_Exit"
        Me.Command_Exit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command_Exit.Size = New System.Drawing.Size(81, 31)
        Me.Command_Exit.TabIndex = 5
        Me.Command_Exit.Text = "Exit"
        Me.Command_Exit.UseVisualStyleBackColor = False
        '
        'Command_Run
        '
        Me.Command_Run.BackColor = System.Drawing.SystemColors.Control
        Me.Command_Run.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command_Run.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command_Run.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command_Run.Location = New System.Drawing.Point(8, 232)
        Me.Command_Run.Name = "Command_Run"
        Me.Command_Run.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command_Run.Size = New System.Drawing.Size(77, 31)
        Me.Command_Run.TabIndex = 4
        Me.Command_Run.Text = "Run"
        Me.Command_Run.UseVisualStyleBackColor = False
        '
        'Text_Password
        '
        Me.Text_Password.AcceptsReturn = True
        Me.Text_Password.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Password.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Password.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text_Password.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text_Password.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.Text_Password.Location = New System.Drawing.Point(142, 126)
        Me.Text_Password.MaxLength = 0
        Me.Text_Password.Name = "Text_Password"
        Me.Text_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Text_Password.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Password.Size = New System.Drawing.Size(91, 21)
        Me.Text_Password.TabIndex = 1
        '
        'Text_Userid
        '
        Me.Text_Userid.AcceptsReturn = True
        Me.Text_Userid.BackColor = System.Drawing.SystemColors.Window
        Me.Text_Userid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text_Userid.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text_Userid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text_Userid.Location = New System.Drawing.Point(142, 90)
        Me.Text_Userid.MaxLength = 0
        Me.Text_Userid.Name = "Text_Userid"
        Me.Text_Userid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text_Userid.Size = New System.Drawing.Size(91, 21)
        Me.Text_Userid.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(328, 336)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(113, 17)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "ZENVIVEL -04/06/2012"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 280)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(393, 57)
        Me.Label5.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(129, 25)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Parcel File Name:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(10, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(135, 19)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Mainframe Password"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(107, 21)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "MainframeUserid:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(401, 69)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(453, 354)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtParcelFile)
        Me.Controls.Add(Me.Command_Exit)
        Me.Controls.Add(Me.Command_Run)
        Me.Controls.Add(Me.Text_Password)
        Me.Controls.Add(Me.Text_Userid)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "TELDETEC COGO Upload"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
