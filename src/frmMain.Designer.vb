<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents Timer2 As System.Windows.Forms.Timer
	Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents picRed As System.Windows.Forms.PictureBox
    Public WithEvents picBlack As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.picRed = New System.Windows.Forms.PictureBox()
        Me.picBlack = New System.Windows.Forms.PictureBox()
        CType(Me.picRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBlack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 150
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'picRed
        '
        Me.picRed.BackColor = System.Drawing.SystemColors.Control
        Me.picRed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picRed.Cursor = System.Windows.Forms.Cursors.Default
        Me.picRed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picRed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picRed.Image = CType(resources.GetObject("picRed.Image"), System.Drawing.Image)
        Me.picRed.InitialImage = CType(resources.GetObject("picRed.InitialImage"), System.Drawing.Image)
        Me.picRed.Location = New System.Drawing.Point(29, 8)
        Me.picRed.Name = "picRed"
        Me.picRed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picRed.Size = New System.Drawing.Size(61, 61)
        Me.picRed.TabIndex = 1
        Me.picRed.TabStop = False
        Me.picRed.Visible = False
        Me.picRed.WaitOnLoad = True
        '
        'picBlack
        '
        Me.picBlack.BackColor = System.Drawing.SystemColors.Control
        Me.picBlack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBlack.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBlack.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picBlack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picBlack.Image = Global.RecordingIcon.My.Resources.Resources.Mic_Led_Off_small
        Me.picBlack.InitialImage = CType(resources.GetObject("picBlack.InitialImage"), System.Drawing.Image)
        Me.picBlack.Location = New System.Drawing.Point(29, 8)
        Me.picBlack.Name = "picBlack"
        Me.picBlack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picBlack.Size = New System.Drawing.Size(61, 61)
        Me.picBlack.TabIndex = 0
        Me.picBlack.TabStop = False
        Me.picBlack.WaitOnLoad = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(120, 73)
        Me.Controls.Add(Me.picRed)
        Me.Controls.Add(Me.picBlack)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Rec."
        CType(Me.picRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBlack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
