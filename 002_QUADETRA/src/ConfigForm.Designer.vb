<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigForm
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
		Dim Label1 As System.Windows.Forms.Label
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfigForm))
		Me.OK = New System.Windows.Forms.Button()
		Me.Cancel = New System.Windows.Forms.Button()
		Me.AppList = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'Label1
		'
		Label1.AutoSize = True
		Label1.Location = New System.Drawing.Point(12, 9)
		Label1.Name = "Label1"
		Label1.Size = New System.Drawing.Size(198, 13)
		Label1.TabIndex = 3
		Label1.Text = "Configure next applications for 5D.Tools:"
		'
		'OK
		'
		Me.OK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.OK.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.OK.Location = New System.Drawing.Point(68, 131)
		Me.OK.Name = "OK"
		Me.OK.Size = New System.Drawing.Size(75, 23)
		Me.OK.TabIndex = 3
		Me.OK.Text = "OK"
		Me.OK.UseVisualStyleBackColor = True
		'
		'Cancel
		'
		Me.Cancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Cancel.Location = New System.Drawing.Point(149, 131)
		Me.Cancel.Name = "Cancel"
		Me.Cancel.Size = New System.Drawing.Size(75, 23)
		Me.Cancel.TabIndex = 4
		Me.Cancel.Text = "Cancel"
		Me.Cancel.UseVisualStyleBackColor = True
		'
		'AppList
		'
		Me.AppList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.AppList.CheckBoxes = True
		Me.AppList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
		Me.AppList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
		Me.AppList.Location = New System.Drawing.Point(12, 25)
		Me.AppList.Name = "AcadApps"
		Me.AppList.Size = New System.Drawing.Size(268, 94)
		Me.AppList.TabIndex = 5
		Me.AppList.UseCompatibleStateImageBehavior = False
		Me.AppList.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "Application"
		Me.ColumnHeader1.Width = 240
		'
		'ConfigForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(292, 166)
		Me.Controls.Add(Me.AppList)
		Me.Controls.Add(Label1)
		Me.Controls.Add(Me.Cancel)
		Me.Controls.Add(Me.OK)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "ConfigForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Configure"
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents OK As System.Windows.Forms.Button
	Friend WithEvents Cancel As System.Windows.Forms.Button
	Friend WithEvents AppList As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader

End Class
