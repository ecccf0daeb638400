Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.Security
Imports System.Data.OleDb

Public Class LoginPage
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


	''' <summary>
	''' Connection string that AuthenticateUser uses to open its OLE DB connection to the user
	''' database.
	''' </summary>
	Private PasswordDBConnString As String
	Protected WithEvents txtUsername As TextBox
	Protected WithEvents txtPassword As TextBox
	Protected WithEvents chkRemember As CheckBox
	Protected WithEvents btnLogin As Button
	Protected WithEvents Form3 As System.Web.UI.HtmlControls.HtmlForm

	Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
	End Sub

	''' <summary>
	''' Checks the credentials with FormsAuthentication.Authenticate rather than with
	''' AuthenticateUser below; on success it issues the forms ticket and leaves the page, with a
	''' 7-day cookie when the remember box is ticked.
	''' </summary>
	Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
		' Validate against the configured credentials
		If FormsAuthentication.Authenticate(txtUsername.Text, txtPassword.Text) Then
			RedirectFromLoginPageEx(txtUsername.Text, chkRemember.Checked, 7)
		Else
			' Authentication failed; display an error message
			lblMessage.Text = "Invalid user name or password"
		End If
	End Sub

	Protected WithEvents lblMessage As Label
	Protected WithEvents hprNewUser As HyperLink

	''' <summary>
	''' Returns True only when a Users row with this name exists and its Password column equals the
	''' given password; otherwise the function keeps its default of False.
	''' </summary>
	Public Function AuthenticateUser(ByVal username As String, ByVal password As String) As Boolean
		Dim pwdConnection As New OleDbConnection(PasswordDBConnString)
		pwdConnection.Open()
		Try
			' The ? placeholder is positional, so OLE DB binds the parameter by order and not by
			' its name.
			Dim command As New OleDbCommand("SELECT * FROM Users WHERE UserName=?", pwdConnection)
			command.Parameters.Add("username", username)
			' SingleRow reads only the first matching row, so any further rows with the same user
			' name are ignored.
			Dim reader As OleDbDataReader = command.ExecuteReader(CommandBehavior.SingleRow)

			If reader.Read Then
				If reader("Password") = password Then AuthenticateUser = True
			End If

			reader.Close()
		Finally
			' Runs even if the query throws, so the connection is always released.
			pwdConnection.Close()
		End Try
	End Function

	Public Function RedirectFromLoginPageEx(ByVal username As String, ByVal persistentCookie As Boolean, Optional ByVal expirationDays As Integer = -1) As Boolean
		Dim redirectURL As String = FormsAuthentication.GetRedirectUrl(username, persistentCookie)
		FormsAuthentication.SetAuthCookie(username, persistentCookie, "/")
		' With the default of -1 or any value of 0 or less, the cookie keeps the expiry set by
		' SetAuthCookie; with 7, it expires at Now plus 7 days.
		If persistentCookie And expirationDays > 0 Then
			Dim cookie As HttpCookie = Response.Cookies(FormsAuthentication.FormsCookieName)
			cookie.Expires = Now.AddDays(expirationDays)
		End If
		Response.Redirect(redirectURL)
	End Function

End Class
