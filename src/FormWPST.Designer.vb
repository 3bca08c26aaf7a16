<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWPST
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents ChkIgnore As System.Windows.Forms.CheckBox
	Public WithEvents ChkMatchCase As System.Windows.Forms.CheckBox
	Public WithEvents BtnSearch As System.Windows.Forms.Button
	Public WithEvents TxtBoxSearchText As System.Windows.Forms.TextBox
	Public WithEvents TxtBoxWebPage As System.Windows.Forms.TextBox
	Public WithEvents cmdGetHeader As System.Windows.Forms.Button
	Public WithEvents cmdWriteFile As System.Windows.Forms.Button
	Public WithEvents WebPageLink As System.Windows.Forms.Label
	Public WithEvents LblSearchText As System.Windows.Forms.Label
	Public WithEvents LblWebPageAddress As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormWPST))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ChkIgnore = New System.Windows.Forms.CheckBox
		Me.ChkMatchCase = New System.Windows.Forms.CheckBox
		Me.BtnSearch = New System.Windows.Forms.Button
		Me.TxtBoxSearchText = New System.Windows.Forms.TextBox
		Me.TxtBoxWebPage = New System.Windows.Forms.TextBox
		Me.cmdGetHeader = New System.Windows.Forms.Button
		Me.cmdWriteFile = New System.Windows.Forms.Button
		Me.WebPageLink = New System.Windows.Forms.Label
		Me.LblSearchText = New System.Windows.Forms.Label
		Me.LblWebPageAddress = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'ChkIgnore
		'
		Me.ChkIgnore.BackColor = System.Drawing.SystemColors.Control
		Me.ChkIgnore.Cursor = System.Windows.Forms.Cursors.Default
		Me.ChkIgnore.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ChkIgnore.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ChkIgnore.Location = New System.Drawing.Point(110, 85)
		Me.ChkIgnore.Name = "ChkIgnore"
		Me.ChkIgnore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ChkIgnore.Size = New System.Drawing.Size(231, 16)
		Me.ChkIgnore.TabIndex = 9
		Me.ChkIgnore.Text = "Ignore HTML tags and special characters"
		Me.ChkIgnore.UseVisualStyleBackColor = False
		'
		'ChkMatchCase
		'
		Me.ChkMatchCase.BackColor = System.Drawing.SystemColors.Control
		Me.ChkMatchCase.Cursor = System.Windows.Forms.Cursors.Default
		Me.ChkMatchCase.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ChkMatchCase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ChkMatchCase.Location = New System.Drawing.Point(110, 60)
		Me.ChkMatchCase.Name = "ChkMatchCase"
		Me.ChkMatchCase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ChkMatchCase.Size = New System.Drawing.Size(216, 21)
		Me.ChkMatchCase.TabIndex = 8
		Me.ChkMatchCase.Text = "Match Case"
		Me.ChkMatchCase.UseVisualStyleBackColor = False
		'
		'BtnSearch
		'
		Me.BtnSearch.BackColor = System.Drawing.SystemColors.Control
		Me.BtnSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.BtnSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BtnSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BtnSearch.Location = New System.Drawing.Point(10, 65)
		Me.BtnSearch.Name = "BtnSearch"
		Me.BtnSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtnSearch.Size = New System.Drawing.Size(81, 31)
		Me.BtnSearch.TabIndex = 6
		Me.BtnSearch.Text = "Search"
		Me.BtnSearch.UseVisualStyleBackColor = False
		'
		'TxtBoxSearchText
		'
		Me.TxtBoxSearchText.AcceptsReturn = True
		Me.TxtBoxSearchText.BackColor = System.Drawing.SystemColors.Window
		Me.TxtBoxSearchText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TxtBoxSearchText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtBoxSearchText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TxtBoxSearchText.Location = New System.Drawing.Point(115, 35)
		Me.TxtBoxSearchText.MaxLength = 0
		Me.TxtBoxSearchText.Name = "TxtBoxSearchText"
		Me.TxtBoxSearchText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TxtBoxSearchText.Size = New System.Drawing.Size(206, 20)
		Me.TxtBoxSearchText.TabIndex = 3
		'
		'TxtBoxWebPage
		'
		Me.TxtBoxWebPage.AcceptsReturn = True
		Me.TxtBoxWebPage.BackColor = System.Drawing.SystemColors.Window
		Me.TxtBoxWebPage.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TxtBoxWebPage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtBoxWebPage.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TxtBoxWebPage.Location = New System.Drawing.Point(115, 10)
		Me.TxtBoxWebPage.MaxLength = 0
		Me.TxtBoxWebPage.Name = "TxtBoxWebPage"
		Me.TxtBoxWebPage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TxtBoxWebPage.Size = New System.Drawing.Size(206, 20)
		Me.TxtBoxWebPage.TabIndex = 2
		'
		'cmdGetHeader
		'
		Me.cmdGetHeader.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGetHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGetHeader.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdGetHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGetHeader.Location = New System.Drawing.Point(120, 140)
		Me.cmdGetHeader.Name = "cmdGetHeader"
		Me.cmdGetHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGetHeader.Size = New System.Drawing.Size(81, 31)
		Me.cmdGetHeader.TabIndex = 1
		Me.cmdGetHeader.Text = "cmdGetHeader"
		Me.cmdGetHeader.UseVisualStyleBackColor = False
		Me.cmdGetHeader.Visible = False
		'
		'cmdWriteFile
		'
		Me.cmdWriteFile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdWriteFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdWriteFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdWriteFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdWriteFile.Location = New System.Drawing.Point(35, 155)
		Me.cmdWriteFile.Name = "cmdWriteFile"
		Me.cmdWriteFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdWriteFile.Size = New System.Drawing.Size(81, 31)
		Me.cmdWriteFile.TabIndex = 0
		Me.cmdWriteFile.Text = "cmdWriteFile"
		Me.cmdWriteFile.UseVisualStyleBackColor = False
		Me.cmdWriteFile.Visible = False
		'
		'WebPageLink
		'
		Me.WebPageLink.BackColor = System.Drawing.SystemColors.Control
		Me.WebPageLink.Cursor = System.Windows.Forms.Cursors.Default
		Me.WebPageLink.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.WebPageLink.ForeColor = System.Drawing.SystemColors.ControlText
		Me.WebPageLink.Location = New System.Drawing.Point(5, 110)
		Me.WebPageLink.Name = "WebPageLink"
		Me.WebPageLink.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.WebPageLink.Size = New System.Drawing.Size(321, 86)
		Me.WebPageLink.TabIndex = 7
		'
		'LblSearchText
		'
		Me.LblSearchText.BackColor = System.Drawing.SystemColors.Control
		Me.LblSearchText.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblSearchText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblSearchText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblSearchText.Location = New System.Drawing.Point(5, 40)
		Me.LblSearchText.Name = "LblSearchText"
		Me.LblSearchText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblSearchText.Size = New System.Drawing.Size(86, 16)
		Me.LblSearchText.TabIndex = 5
		Me.LblSearchText.Text = "Search Term"
		'
		'LblWebPageAddress
		'
		Me.LblWebPageAddress.BackColor = System.Drawing.SystemColors.Control
		Me.LblWebPageAddress.Cursor = System.Windows.Forms.Cursors.Default
		Me.LblWebPageAddress.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LblWebPageAddress.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblWebPageAddress.Location = New System.Drawing.Point(5, 15)
		Me.LblWebPageAddress.Name = "LblWebPageAddress"
		Me.LblWebPageAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LblWebPageAddress.Size = New System.Drawing.Size(111, 16)
		Me.LblWebPageAddress.TabIndex = 4
		Me.LblWebPageAddress.Text = "Web Page Address"
		'
		'FormWPST
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(332, 202)
		Me.Controls.Add(Me.ChkIgnore)
		Me.Controls.Add(Me.ChkMatchCase)
		Me.Controls.Add(Me.BtnSearch)
		Me.Controls.Add(Me.TxtBoxSearchText)
		Me.Controls.Add(Me.TxtBoxWebPage)
		Me.Controls.Add(Me.cmdGetHeader)
		Me.Controls.Add(Me.cmdWriteFile)
		Me.Controls.Add(Me.WebPageLink)
		Me.Controls.Add(Me.LblSearchText)
		Me.Controls.Add(Me.LblWebPageAddress)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FormWPST"
		Me.Opacity = 0
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Web Page Search Tool - by LanveVel"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
