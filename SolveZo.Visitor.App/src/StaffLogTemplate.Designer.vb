<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StaffLogTemplate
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
		Me.lblStartTime = New System.Windows.Forms.Label()
		Me.lblEndTime = New System.Windows.Forms.Label()
		Me.lblDuration = New System.Windows.Forms.Label()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblHostName
		'
		Me.lblHostName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblHostName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHostName.ForeColor = System.Drawing.Color.DimGray
		Me.lblHostName.Location = New System.Drawing.Point(3, 0)
		Me.lblHostName.Name = "lblHostName"
		Me.lblHostName.Size = New System.Drawing.Size(136, 30)
		Me.lblHostName.TabIndex = 0
		Me.lblHostName.Text = "Host Name"
		Me.lblHostName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblStartTime
		'
		Me.lblStartTime.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblStartTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStartTime.ForeColor = System.Drawing.Color.DimGray
		Me.lblStartTime.Location = New System.Drawing.Point(145, 0)
		Me.lblStartTime.Name = "lblStartTime"
		Me.lblStartTime.Size = New System.Drawing.Size(136, 30)
		Me.lblStartTime.TabIndex = 2
		Me.lblStartTime.Text = "Start Time"
		Me.lblStartTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblEndTime
		'
		Me.lblEndTime.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblEndTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEndTime.ForeColor = System.Drawing.Color.DimGray
		Me.lblEndTime.Location = New System.Drawing.Point(287, 0)
		Me.lblEndTime.Name = "lblEndTime"
		Me.lblEndTime.Size = New System.Drawing.Size(136, 30)
		Me.lblEndTime.TabIndex = 3
		Me.lblEndTime.Text = "End Time"
		Me.lblEndTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblDuration
		'
		Me.lblDuration.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblDuration.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDuration.ForeColor = System.Drawing.Color.DimGray
		Me.lblDuration.Location = New System.Drawing.Point(429, 0)
		Me.lblDuration.Name = "lblDuration"
		Me.lblDuration.Size = New System.Drawing.Size(138, 30)
		Me.lblDuration.TabIndex = 4
		Me.lblDuration.Text = "Duration"
		Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.ColumnCount = 4
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.lblHostName, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.lblDuration, 3, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.lblStartTime, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.lblEndTime, 2, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 0)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(570, 30)
		Me.TableLayoutPanel1.TabIndex = 5
		'
		'StaffLogTemplate
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.Name = "StaffLogTemplate"
		Me.Size = New System.Drawing.Size(570, 30)
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lblHostName As System.Windows.Forms.Label
	Friend WithEvents lblStartTime As System.Windows.Forms.Label
	Friend WithEvents lblEndTime As System.Windows.Forms.Label
	Friend WithEvents lblDuration As System.Windows.Forms.Label
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
