<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffItemTemplate
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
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
		Me.lblHostName = New System.Windows.Forms.Label()
		Me.lblLine = New System.Windows.Forms.Label()
		Me.pbImg = New System.Windows.Forms.PictureBox()
		CType(Me.pbImg, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lblHostName
		'
		Me.lblHostName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblHostName.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHostName.ForeColor = System.Drawing.Color.DimGray
		Me.lblHostName.Location = New System.Drawing.Point(78, 5)
		Me.lblHostName.Name = "lblHostName"
		Me.lblHostName.Size = New System.Drawing.Size(380, 20)
		Me.lblHostName.TabIndex = 0
		Me.lblHostName.Text = "Host Name"
		Me.lblHostName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblLine
		'
		Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblLine.BackColor = System.Drawing.Color.Silver
		Me.lblLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLine.Location = New System.Drawing.Point(7, 29)
		Me.lblLine.Name = "lblLine"
		Me.lblLine.Size = New System.Drawing.Size(452, 1)
		Me.lblLine.TabIndex = 1
		'
		'pbImg
		'
		Me.pbImg.Image = Global.SolveZo.Visitor.App.My.Resources.Resources.arrow_20x20
		Me.pbImg.Location = New System.Drawing.Point(25, 3)
		Me.pbImg.Name = "pbImg"
		Me.pbImg.Size = New System.Drawing.Size(20, 25)
		Me.pbImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.pbImg.TabIndex = 2
		Me.pbImg.TabStop = False
		'
		'StaffItemTemplate
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.Controls.Add(Me.pbImg)
		Me.Controls.Add(Me.lblLine)
		Me.Controls.Add(Me.lblHostName)
		Me.Name = "StaffItemTemplate"
		Me.Size = New System.Drawing.Size(465, 30)
		CType(Me.pbImg, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lblHostName As System.Windows.Forms.Label
	Friend WithEvents lblLine As System.Windows.Forms.Label
	Friend WithEvents pbImg As System.Windows.Forms.PictureBox

End Class
