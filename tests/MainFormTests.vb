' Each test starts the program through its entry point in a fresh working folder, the stand-in for
' Windows' system folder, and answers its message boxes as a user would.
Public Class MainFormTests
	Implements IDisposable

	Private Const Hosts As String = "\Drivers\Etc\hosts"
	Private ReadOnly home As String = Environment.CurrentDirectory
	Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
	Private windowIcon As Drawing.Icon

	Public Sub New()
		Environment.CurrentDirectory = folder
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Environment.CurrentDirectory = home
		Directory.Delete(folder, True)
	End Sub

	''' <summary>
	''' Runs the program on an STA thread of its own. A timer notes the window's icon, caption and controls, clicks
	''' Reset when there are answers and closes the window; it answers each message box with the next answer.
	''' Returns what was shown: the window first, then each box as its caption and text.
	''' </summary>
	Private Function Run(ParamArray answers As DialogResult()) As List(Of String)
		Dim shown As New List(Of String), handled As New List(Of Form), failure As Exception = Nothing
		Dim ui As New Threading.Thread(
			Sub()
				Dim timer As New Timer With {.Interval = 50}
				AddHandler timer.Tick,
					Sub()
						For Each form As Form In Application.OpenForms
							If handled.Contains(form) Then Continue For
							handled.Add(form)
							If TypeOf form Is MainForm Then
								windowIcon = form.Icon
								shown.Add(form.Text & ": " & String.Join(", ", form.Controls.Cast(Of Control).Select(Function(c) c.Text)))
								Dim reset As Button = form.Controls("button1")
								form.BeginInvoke(
									Sub()
										If answers.Length > 0 Then reset.PerformClick()
										form.Close()
									End Sub)
							Else
								shown.Add(form.Text & ": " & form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))
								Dim answer As Button = form.Controls.OfType(Of Button).First(Function(b) b.Text = answers(handled.Count - 2).ToString())
								form.BeginInvoke(New MethodInvoker(AddressOf answer.PerformClick))
							End If
						Next
					End Sub
				timer.Start()
				Try
					GetType(MainForm).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
				Catch ex As Exception
					failure = ex
				End Try
				timer.Dispose()
			End Sub)
		ui.IsBackground = True
		ui.SetApartmentState(Threading.ApartmentState.STA)
		ui.Start()
		Assert.True(ui.Join(30000), "the program did not end")
		If failure IsNot Nothing Then Throw failure
		Return shown
	End Function

	<Fact>
	Public Sub StartOpensTheWindow()
		Assert.Equal({"Reset Windows 8 HOSTS File: PrilaRex.com, Reset, This application attemps to reset Windows 8 HOSTS file back to its default state. Click on the Reset button to proceed."}, Run())
		Assert.NotSame(New Form().Icon, windowIcon)
	End Sub

	<Fact>
	Public Sub ResetAnsweredYesKeepsTheOldFileAndWritesTheDefault()
		File.WriteAllText(Hosts, "127.0.0.1 example.test" & vbCrLf)
		Dim shown = Run(DialogResult.Yes, DialogResult.OK)
		Assert.Equal("127.0.0.1 example.test" & vbCrLf, File.ReadAllText(Hosts & ".old"))
		Dim lines = File.ReadAllLines(Hosts)
		Assert.Equal("# Copyright (c) 1993-2006 Microsoft Corp.", lines.First())
		Assert.Equal("#       ::1             localhost", lines.Last())
		Assert.Equal(lines, File.ReadAllLines(Hosts & ".prilarex"))
		Assert.Equal("Success: HOSTS file was reset successfully!" & vbCrLf & "A copy of older HOSTS file has been saved as:" & vbCrLf & Hosts & ".old", shown(2))
	End Sub

	<Fact>
	Public Sub ResetAnsweredNoChangesNothing()
		File.WriteAllText(Hosts, "127.0.0.1 example.test")
		Assert.Equal("Confirmation: Are you sure", Run(DialogResult.No)(1))
		Assert.Equal({Hosts}, Directory.GetFiles(folder).Select(AddressOf Path.GetFileName))
		Assert.Equal("127.0.0.1 example.test", File.ReadAllText(Hosts))
	End Sub

	<Fact>
	Public Sub ResetWithoutHostsShowsTheErrorAndWritesNothing()
		Dim shown = Run(DialogResult.Yes, DialogResult.OK)
		Assert.StartsWith("Error: System.IO.FileNotFoundException", shown(2))
		Assert.Contains(Hosts, shown(2))
		Assert.Empty(Directory.GetFiles(folder))
	End Sub
End Class
