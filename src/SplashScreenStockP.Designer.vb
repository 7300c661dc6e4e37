<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SplashScreenStockP
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overrides Sub Dispose(disposing As Boolean)
		Try
			If (disposing) AndAlso (components IsNot Nothing) Then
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
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreenStockP))
		Me.LabelStatus = New System.Windows.Forms.Label()
		Me.TablePanel = New System.Windows.Forms.TableLayoutPanel()
		Me.LabelBeta = New System.Windows.Forms.Label()
		Me.Version = New System.Windows.Forms.Label()
		Me.PictureLogo = New System.Windows.Forms.PictureBox()
		Me.Copyright = New System.Windows.Forms.Label()
		Me.ApplicationTitle = New System.Windows.Forms.Label()
		Me.TablePanel.SuspendLayout()
		CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'LabelStatus
		'
		Me.LabelStatus.AutoEllipsis = True
		Me.LabelStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabelStatus.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.LabelStatus.Location = New System.Drawing.Point(0, 284)
		Me.LabelStatus.Name = "LabelStatus"
		Me.LabelStatus.Size = New System.Drawing.Size(580, 19)
		Me.LabelStatus.TabIndex = 2
		'
		'TablePanel
		'
		Me.TablePanel.ColumnCount = 2
		Me.TablePanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 223.0!))
		Me.TablePanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TablePanel.Controls.Add(Me.LabelBeta, 1, 2)
		Me.TablePanel.Controls.Add(Me.Version, 0, 1)
		Me.TablePanel.Controls.Add(Me.PictureLogo, 0, 0)
		Me.TablePanel.Controls.Add(Me.Copyright, 1, 3)
		Me.TablePanel.Controls.Add(Me.ApplicationTitle, 1, 0)
		Me.TablePanel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TablePanel.Location = New System.Drawing.Point(0, 0)
		Me.TablePanel.Name = "TablePanel"
		Me.TablePanel.RowCount = 4
		Me.TablePanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 81.56682!))
		Me.TablePanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 18.43318!))
		Me.TablePanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
		Me.TablePanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TablePanel.Size = New System.Drawing.Size(580, 284)
		Me.TablePanel.TabIndex = 3
		'
		'LabelBeta
		'
		Me.LabelBeta.AutoEllipsis = True
		Me.LabelBeta.BackColor = System.Drawing.Color.Transparent
		Me.LabelBeta.Dock = System.Windows.Forms.DockStyle.Fill
		Me.LabelBeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelBeta.ForeColor = System.Drawing.Color.Red
		Me.LabelBeta.Location = New System.Drawing.Point(225, 224)
		Me.LabelBeta.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.LabelBeta.Name = "LabelBeta"
		Me.LabelBeta.Size = New System.Drawing.Size(353, 29)
		Me.LabelBeta.TabIndex = 19
		Me.LabelBeta.Text = "BETA 9"
		Me.LabelBeta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.LabelBeta.Visible = False
		'
		'Version
		'
		Me.Version.AutoEllipsis = True
		Me.Version.BackColor = System.Drawing.Color.Transparent
		Me.Version.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Version.Location = New System.Drawing.Point(225, 183)
		Me.Version.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Version.Name = "Version"
		Me.Version.Size = New System.Drawing.Size(353, 41)
		Me.Version.TabIndex = 18
		Me.Version.Text = "Version {0}.{1:00}.{2}.{3}"
		'
		'PictureLogo
		'
		Me.PictureLogo.Dock = System.Windows.Forms.DockStyle.Fill
		Me.PictureLogo.Image = My.Resources.Resources.Logo
		Me.PictureLogo.Location = New System.Drawing.Point(3, 3)
		Me.PictureLogo.Name = "PictureLogo"
		Me.TablePanel.SetRowSpan(Me.PictureLogo, 4)
		Me.PictureLogo.Size = New System.Drawing.Size(217, 278)
		Me.PictureLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureLogo.TabIndex = 3
		Me.PictureLogo.TabStop = False
		'
		'Copyright
		'
		Me.Copyright.AutoEllipsis = True
		Me.Copyright.BackColor = System.Drawing.Color.Transparent
		Me.Copyright.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Copyright.Location = New System.Drawing.Point(225, 253)
		Me.Copyright.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.Copyright.Name = "Copyright"
		Me.Copyright.Size = New System.Drawing.Size(353, 31)
		Me.Copyright.TabIndex = 20
		Me.Copyright.Text = "Copyright"
		'
		'ApplicationTitle
		'
		Me.ApplicationTitle.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
		Me.ApplicationTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ApplicationTitle.Image = CType(resources.GetObject("ApplicationTitle.Image"), System.Drawing.Image)
		Me.ApplicationTitle.Location = New System.Drawing.Point(300, 27)
		Me.ApplicationTitle.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
		Me.ApplicationTitle.Name = "ApplicationTitle"
		Me.ApplicationTitle.Size = New System.Drawing.Size(203, 128)
		Me.ApplicationTitle.TabIndex = 4
		Me.ApplicationTitle.Text = "Stock Position"
		Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'SplashScreenStockP
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
		Me.BackColor = System.Drawing.SystemColors.Window
		Me.ClientSize = New System.Drawing.Size(580, 303)
		Me.ControlBox = False
		Me.Controls.Add(Me.TablePanel)
		Me.Controls.Add(Me.LabelStatus)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "SplashScreenStockP"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.TablePanel.ResumeLayout(False)
		CType(Me.PictureLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents LabelStatus As System.Windows.Forms.Label
	Friend WithEvents TablePanel As TableLayoutPanel
	Friend WithEvents PictureLogo As PictureBox
	Friend WithEvents ApplicationTitle As Label
	Friend WithEvents Version As Label
	Friend WithEvents LabelBeta As Label
	Friend WithEvents Copyright As Label
End Class
