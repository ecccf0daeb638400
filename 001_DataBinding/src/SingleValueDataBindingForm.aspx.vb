Imports System.Data.SqlClient
Public Class SingleValueDataBindingForm
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Set before each DataBind so the page's binding expressions read the chosen row; it is not
    ''' kept between requests.
    ''' </summary>
    Public Titles As System.Data.DataRow
#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents txtType As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtPrice As System.Web.UI.WebControls.TextBox
    Protected WithEvents ddlTitles As System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtTitle As System.Web.UI.WebControls.TextBox

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here

        Dim Row As DataRow

        If Page.IsPostBack = False Then
            Dim cn As New SqlConnection(ConnStrings.SqlPubsConnString)
            Dim da As New SqlDataAdapter("SELECT * FROM Titles", cn)
            Dim dt As New DataTable
            ' Fill opens and closes the connection itself when it is closed.
            da.Fill(dt)

            ' Kept in session so postbacks can pick a row without querying again.
            Session("TitlesDataTable") = dt
            For Each Row In dt.Rows
                ' Items are added in row order, so list index equals row index in the table.
                ddlTitles.Items.Add(Row.Item("title").ToString)
            Next

            ddlTitles.SelectedIndex = 0
            Titles = dt.Rows(0)
            DataBind()
        End If

    End Sub

    Private Sub ddlTitles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlTitles.SelectedIndexChanged
        Dim dt As DataTable
        dt = CType(Session("TitlesDataTable"), DataTable)

        ' Relies on that list order to find the row.
        Titles = dt.Rows(ddlTitles.SelectedIndex)
        DataBind()
    End Sub
End Class
