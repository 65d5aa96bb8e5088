' Makes the RichTextBox create its window from the RichEdit50W class, loading MsftEdit.dll first,
' and turns on double buffering.
Imports System.Runtime.InteropServices

Public Class Mod_MSFTEdit
	Inherits RichTextBox

	Public Sub New()
		InitializeComponent()
		Me.DoubleBuffered = True
	End Sub

	Protected Overrides ReadOnly Property CreateParams() As CreateParams
		Get
			Dim params = MyBase.CreateParams
			Try
				' The DLL is loaded before the class name is set, because loading it registers
				' that window class.
				Win32.LoadLibraryW("MsftEdit.dll")
				params.ClassName = "RichEdit50W"
			Catch
			End Try
			Return params
		End Get
	End Property

End Class

Public Class Win32
	<DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
	Public Shared Function LoadLibraryW(s_File As String) As IntPtr

	End Function
End Class
