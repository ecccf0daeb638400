Public Class TestPage
    Inherits System.Web.UI.Page

    Protected WithEvents chkShowControl As System.Web.UI.WebControls.CheckBox
    Protected WithEvents btnUpdate As System.Web.UI.WebControls.Button
    Protected WithEvents txtPages As System.Web.UI.WebControls.TextBox
    Protected WithEvents PlaceHolder1 As System.Web.UI.WebControls.PlaceHolder
    Protected WithEvents pbar2 As PagingBar
    Protected WithEvents pbar As PagingBar
    Protected WithEvents lblPageData As System.Web.UI.WebControls.Label

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()

        ' Assigning the WithEvents field hooks pbar_PageChanged to the control with ID
        ' PagingBar1. Doing it in Init attaches the handler before button clicks are
        ' processed.
        pbar = CType(FindControl("PagingBar1"), PagingBar)

    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsPostBack Then
            ' This runs only on the first request. Later postbacks restore the count from
            ' ViewState.
            pbar.PageCount = 50
            txtPages.Text = pbar.PageCount.ToString()
        End If

        If chkShowControl.Checked Then
            ' The loaded bar must be recreated and added on every postback while the box is
            ' checked, or it disappears along with its state.
            pbar2 = CType(LoadControl("PagingBar.ascx"), PagingBar)
            PlaceHolder1.Controls.Add(pbar2)
            pbar2.PageCount = 99

        End If

    End Sub

    Private Sub pbar_PageChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbar.PageChanged
        lblPageData.Text = "( showing page #" & pbar.PageNumber & ")"
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Text that is not a whole number is ignored. Numbers below 1 are ignored by PageCount.
        Dim count As Integer
        If Integer.TryParse(txtPages.Text, count) Then pbar.PageCount = count
    End Sub
End Class
