' Resets the Windows HOSTS file to a default template that contains only comments, once the user
' confirms. The button handler first copies the current file aside as a backup. It then writes the
' template to a staging file in the same folder, copies that file over the original and reports
' where the backup went. Any exception along the way appears in an error dialog instead of
' propagating.
Imports System
Imports System.Windows.Forms
Imports System.IO

Public Class MainForm
	Public Sub New()
		'
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		'
		Me.InitializeComponent()
	End Sub
	''' <summary>
	''' Opens a fixed web address with the shell's default handler.
	''' </summary>
	Sub LinkLabel1LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		System.Diagnostics.Process.Start("http://www.prilarex.com/")
	End Sub
	Sub Button1Click(sender As Object, e As EventArgs)
		Try
			If MessageBox.Show("Are you sure", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
				' Resolves to the Drivers\Etc folder under the system directory, where HOSTS
				' lives.
				Dim hostsPath As String = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\Drivers\Etc"
				' The backup is taken first and replaces any earlier hosts.old; if HOSTS is
				' missing, this throws and nothing else changes.
				System.IO.File.Copy(hostsPath & "\hosts", hostsPath & "\hosts.old", True)
				' The template goes to a separate file, so the live HOSTS is replaced only after
				' writing completes.
				Dim objWriter As New System.IO.StreamWriter(hostsPath & "\hosts.prilarex")
				objWriter.WriteLine("# Copyright (c) 1993-2006 Microsoft Corp.")
				objWriter.WriteLine("#")
				objWriter.WriteLine("# This is a sample HOSTS file used by Microsoft TCP/IP for Windows.")
				objWriter.WriteLine("#")
				objWriter.WriteLine("# This file contains the mappings of IP addresses to host names. Each")
				objWriter.WriteLine("# entry should be kept on an individual line. The IP address should")
				objWriter.WriteLine("# be placed in the first column followed by the corresponding host name.")
				objWriter.WriteLine("# The IP address and the host name should be separated by at least one")
				objWriter.WriteLine("# space.")
				objWriter.WriteLine("#")
				objWriter.WriteLine("# Additionally, comments (such as these) may be inserted on individual")
				objWriter.WriteLine("# lines or following the machine name denoted by a '#' symbol.")
				objWriter.WriteLine("#")
				objWriter.WriteLine("# For example:")
				objWriter.WriteLine("#")
				objWriter.WriteLine("#      102.54.94.97     rhino.acme.com          # source server")
				objWriter.WriteLine("#       38.25.63.10     x.acme.com              # x client host")
				objWriter.WriteLine("# localhost name resolution is handle within DNS itself.")
				objWriter.WriteLine("#       127.0.0.1       localhost")
				objWriter.WriteLine("#       ::1             localhost")
				objWriter.Close()
				' The staging file is left in place after this copy.
				System.IO.File.Copy(hostsPath & "\hosts.prilarex", hostsPath & "\hosts", True)
				MessageBox.Show("HOSTS file was reset successfully!" & vbCrLf & "A copy of older HOSTS file has been saved as:" & vbCrLf &  hostsPath & "\hosts.old", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString,"Error",MessageBoxButtons.OK,MessageBoxIcon.Exclamation)
		End Try 
	End Sub
End Class
