Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.Security
Imports System.Security.Principal

Public Class WebForm1
	Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

	'This call is required by the Web Form Designer.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

	End Sub

	Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
		'CODEGEN: This method call is required by the Web Form Designer
		'Do not modify it using the code editor.
		InitializeComponent()
	End Sub

#End Region

	Protected WithEvents lblUserInfo As Label

	Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' gather information about the current user
		Dim strInfo As String
		If Not User.Identity.IsAuthenticated Then
			strInfo = "Unauthenticated user"
		Else
			strInfo = "User name = " & User.Identity.Name & "<br />"
			strInfo = strInfo & "Authentication type = " & User.Identity.AuthenticationType & "<br />"
		End If

		If User.Identity.IsAuthenticated And TypeOf User.Identity Is WindowsIdentity Then
			Dim winIdentity As WindowsIdentity = CType(User.Identity, WindowsIdentity)
			strInfo = strInfo & "Anonymous = " & winIdentity.IsAnonymous & "<br />"
			strInfo = strInfo & "Guest = " & winIdentity.IsGuest & "<br />"
			strInfo = strInfo & "System = " & winIdentity.IsSystem & "<br />"
			Dim winPrincipal As WindowsPrincipal = CType(User, WindowsPrincipal)
			If winPrincipal.IsInRole(WindowsBuiltInRole.Guest) Then
			End If
		End If
		Dim process As ProcessInfo = ProcessModelInfo.GetCurrentProcessInfo()
		strInfo = strInfo & "ProcessID = " & process.ProcessID.ToString() & "<br />"
		strInfo = strInfo & "Status = " & process.Status.ToString() & "<br />"
		strInfo = strInfo & "StartTime = " & process.StartTime & "<br />"
		strInfo = strInfo & "Age = " & process.Age.ToString() & "<br />"
		strInfo = strInfo & "RequestCount = " & process.RequestCount & "<br />"
		strInfo = strInfo & "PeakMemoryUsed = " & process.PeakMemoryUsed.ToString() & "<br />"
		' display information about the current user
		lblUserInfo.Text = strInfo
	End Sub

End Class
