Option Explicit On 

Imports System.Web.UI.WebControls

''' <summary>
''' Grid of titles with publisher names, fetched one page at a time and sortable by column, with the
''' sort kept in a grid attribute.
''' </summary>
Public Class PagingForm
    Inherits System.Web.UI.Page
    Protected WithEvents dgrTitles As System.Web.UI.WebControls.DataGrid
    Protected WithEvents Panel1 As System.Web.UI.WebControls.Panel
    Protected WithEvents btnGo As System.Web.UI.WebControls.Button
    Protected WithEvents btnFirst As System.Web.UI.WebControls.Button
    Protected WithEvents btnPrevious As System.Web.UI.WebControls.Button
    Protected WithEvents btnLast As System.Web.UI.WebControls.Button
    Protected WithEvents btnNext As System.Web.UI.WebControls.Button
    Protected WithEvents txtPage As System.Web.UI.WebControls.TextBox

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTE: The following placeholder declaration is required by the Web Form Designer.
    'Do not delete or move it.
    Private designerPlaceholderDeclaration As System.Object

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsPostBack Then
            ShowPage(0)
        End If
    End Sub

    ''' <summary>
    ''' One handler for five buttons, told apart by CommandName compared in lower case. An unknown
    ''' command leaves the index unchanged and redisplays the current page.
    ''' </summary>
    Private Sub ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGo.Click, btnLast.Click, btnNext.Click, btnPrevious.Click, btnFirst.Click
        ' take out the command name assigned to the control
        ' and see if it matches one of the ones we're exepecting
        Dim curIndex As Integer = dgrTitles.CurrentPageIndex
        ' ignore case
        Select Case (CType(sender, Button).CommandName.ToLower)
            Case "first"
                curIndex = 0
            Case "prev"
                ' Prev and Next can step out of range; ShowPage clamps the result.
                curIndex -= 1
            Case "next"
                curIndex += 1
            Case "last"
                curIndex = dgrTitles.PageCount() - 1
            Case "go"
                Try
                    ' The visitor types a 1-based page, so 5 becomes index 4. Non-numeric text
                    ' throws and keeps the current page; out-of-range numbers are clamped by
                    ' ShowPage.
                    curIndex = CInt(Me.txtPage.Text) - 1
                Catch
                    ' exception means page is not valid, stay on current page
                    Exit Sub
                End Try
        End Select

        ' now, display the appropriate page
        ShowPage(curIndex)
    End Sub

    ''' <summary>
    ''' Clamps to 0 through PageCount - 1: with 10 pages, -1 becomes 0 and 12 becomes 9. With no
    ''' pages, Min gives -1 and Max lifts it back to 0.
    ''' </summary>
    Sub ShowPage(ByVal pageNum As Integer)
        ' will be called by form, so range check
        pageNum = Math.Max(0, Math.Min(pageNum, dgrTitles.PageCount() - 1))

        ' update current page property
        dgrTitles.CurrentPageIndex = pageNum

        ' call function that does the actual paging
        BindDataGrid()

        ' update pager button status
        btnFirst.Enabled = (pageNum > 0)
        btnPrevious.Enabled = (pageNum > 0)
        ' Next and Last are disabled on the last page.
        btnNext.Enabled = (pageNum < dgrTitles.PageCount() - 1)
        btnLast.Enabled = (pageNum < dgrTitles.PageCount() - 1)

        ' update page textbox
        txtPage.Text = (pageNum + 1).ToString()
    End Sub

    Sub BindDataGrid()
        Dim con As OleDb.OleDbConnection
        Dim ds As DataSet
        con = New OleDb.OleDbConnection(ConnStrings.BiblioConnString)
        con.Open()

        Try
            ' The count is queried only on the first request; later requests rely on the grid keeping
            ' VirtualItemCount across postbacks.
            If Not IsPostBack Then
                ' get count
                Dim cmdCount As OleDb.OleDbCommand
                cmdCount = New OleDb.OleDbCommand("SELECT COUNT(*) FROM Titles", con)
                dgrTitles.VirtualItemCount = CInt(cmdCount.ExecuteScalar())
            End If

            ' grab one page worth of records
            Dim comm As String = "SELECT Titles.*, Publishers.Name " & _
                        "As PubName FROM Titles INNER JOIN Publishers " & _
                        "ON Titles.PubId=Publishers.PubId"

            ' if sorting in effect, must add to SQL statement
            ' stored this directly in the grid using an attribute
            Dim sort As String
            sort = dgrTitles.Attributes("SortExpr")
            If Not sort Is Nothing AndAlso sort <> "" Then
                ' PubName is only a column alias, so it is swapped for the real column: "PubName DESC"
                ' becomes "Publishers.Name DESC". Substring(7) keeps whatever follows the
                ' seven-character name.
                If sort.StartsWith("PubName") Then sort = "Publishers.Name" + sort.Substring(7)   'Adding table name prefix to avoid collision

                comm += " ORDER BY " & sort
            End If

            Dim da As OleDb.OleDbDataAdapter
            ds = New DataSet()
            ' Fill skips CurrentPageIndex * PageSize rows and keeps the next PageSize; page index 2 at
            ' 10 per page takes records 20 to 29.
            da = New OleDb.OleDbDataAdapter(comm, con)
            ' *** Fill
            ' this special form of fill retrieves only rows from
            ' starting at the specified record, and for the specified
            ' number of records
            da.Fill(ds, dgrTitles.CurrentPageIndex * dgrTitles.PageSize, _
                    dgrTitles.PageSize, "Titles")
        Finally
            ' The DataSet holds the rows, so the grid binds after the connection is closed.
            con.Close()
        End Try

        ' to page grid contents, only need to supply dataset -
        ' no need for datagrid control to be hidden
        dgrTitles.DataSource = ds.Tables("Titles")
        dgrTitles.DataBind()
    End Sub

    ''' <summary>
    ''' Clicking the stored column again stores it with " DESC"; a third click no longer matches and
    ''' goes back to ascending: "title", "title DESC", "title".
    ''' </summary>
    Private Sub dgrTitles_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgrTitles.SortCommand
        ' switch sort order, so that if clicked on same column twice,
        ' toggles between ascending and descending
        Dim sort As String
        ' retrieve sort expression stored in attributes
        sort = dgrTitles.Attributes("SortExpr")

        Dim sortExpr As String
        sortExpr = e.SortExpression
        ' we are sorting by the order we are already sorted by
        If Not sort Is Nothing AndAlso sort = e.SortExpression Then
            ' for desc order, add "DESC". If already "DESC", toggle back
            'to "ASC" (default), which can be an empty string
            sortExpr = e.SortExpression + " DESC"
        End If

        ' stored this directly in the grid using an attribute
        dgrTitles.Attributes("SortExpr") = sortExpr

        ' A new sort always returns to the first page.
        ShowPage(0)
    End Sub
End Class
