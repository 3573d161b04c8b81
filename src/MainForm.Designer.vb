Partial Class MainForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Designer variable used to keep track of non-visual components.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	
	''' <summary>
	''' Disposes resources used by the form.
	''' </summary>
	''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	Private label1 As System.Windows.Forms.Label
	Private button1 As System.Windows.Forms.Button
	Private linkLabel1 As System.Windows.Forms.LinkLabel
	
	''' <summary>
	''' This method is required for Windows Forms designer support.
	''' Do not change the method contents inside the source code editor. The Forms designer might
	''' not be able to load this method if it was changed manually.
	''' </summary>
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.label1 = New System.Windows.Forms.Label()
		Me.button1 = New System.Windows.Forms.Button()
		Me.linkLabel1 = New System.Windows.Forms.LinkLabel()
		Me.SuspendLayout
		' 
		' label1
		' 
		Me.label1.Location = New System.Drawing.Point(13, 9)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(378, 35)
		Me.label1.TabIndex = 0
		Me.label1.Text = "This application attemps to reset Windows 8 HOSTS file back to its default state." &
			" Click on the Reset button to proceed."
		' 
		' button1
		' 
		Me.button1.Location = New System.Drawing.Point(153, 76)
		Me.button1.Name = "button1"
		Me.button1.Size = New System.Drawing.Size(96, 34)
		Me.button1.TabIndex = 1
		Me.button1.Text = "Reset"
		Me.button1.UseVisualStyleBackColor = true
		AddHandler Me.button1.Click, AddressOf Me.Button1Click
		' 
		' linkLabel1
		' 
		Me.linkLabel1.Location = New System.Drawing.Point(12, 95)
		Me.linkLabel1.Name = "linkLabel1"
		Me.linkLabel1.Size = New System.Drawing.Size(100, 23)
		Me.linkLabel1.TabIndex = 2
		Me.linkLabel1.TabStop = true
		Me.linkLabel1.Text = "PrilaRex.com"
		AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
		' 
		' MainForm
		' 
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(403, 122)
		Me.Controls.Add(Me.linkLabel1)
		Me.Controls.Add(Me.button1)
		Me.Controls.Add(Me.label1)
		Me.Icon = (CType(resources.GetObject("$this.Icon"),System.Drawing.Icon))
		Me.MaximizeBox = false
		Me.Name = "MainForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Reset Windows 8 HOSTS File"
		Me.ResumeLayout(false)
	End Sub
End Class
