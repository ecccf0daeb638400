Imports System.Web.UI.WebControls

Public Class DataGridForm
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region


    Dim ds As New DataSet

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not IsPostBack Then
            FillDataSet()
            Session("DataSet") = ds
            BindDataGrid()
        Else
            ds = Session("DataSet")
        End If

    End Sub

    Sub FillDataSet()
        Dim cn As New System.Data.OleDb.OleDbConnection(OledbPubsConnString)
        cn.Open()

        Dim daTitles As New System.Data.OleDb.OleDbDataAdapter( _
                                    "SELECT * FROM Titles", cn)
        daTitles.Fill(ds, "Titles")

        Dim daPublishers As New System.Data.OleDb.OleDbDataAdapter( _
                                    "SELECT pub_id,pub_name FROM Publishers", cn)
        daPublishers.Fill(ds, "Publishers")
        cn.Close()

        ' Set parent-child relation
        ds.Relations.Add("PubsTitles", ds.Tables("Publishers").Columns("pub_id"), _
                                  ds.Tables("Titles").Columns("pub_id"))
    End Sub


    Sub BindDataGrid()
        ' Create datasource for use when binding the datagrid.
        ' It might be a DataTable or DataView reference

        Me.dgrTitles.DataSource = ds.Tables("Titles")
        Me.dgrTitles.DataKeyField = "title_id"


        ' Check if dgrTitles.Attributes("SortExpr") has value, and if it
        ' does then assume we have to sort the view reference
        Dim strSort As String
        strSort = Me.dgrTitles.Attributes("SortExpr")
        If Not strSort Is Nothing Then
            If strSort.Length > 0 Then
                ' SortExpr has value; we have to sort the DataView
                ' Bind the DataGrid to Sortable DataView
                With ds.Tables("Titles").DefaultView
                    .Sort = strSort
                    Me.dgrTitles.DataSource = ds.Tables("Titles").DefaultView
                End With
            End If
        End If

        dgrTitles.DataBind()

        If dgrTitles.EditItemIndex >= 0 Then
            ' If we are in edit mode, we have to bind the DropDownlist to a datasource
            Dim dgi As DataGridItem = dgrTitles.Items(dgrTitles.EditItemIndex)
            ' Get the dropdownlist
            Dim ddlPublishers As DropDownList = CType(dgi.FindControl("ddlPublishers"), DropDownList)

            ' get the Publishers table and bind the combo to it
            With ddlPublishers
                .DataSource = ds.Tables("Publishers")
                .DataTextField = "pub_name"
                .DataValueField = "pub_id"
                .DataBind()
                ' Get the related row in the Titles table and select the corresponding item in the list
                Dim dr As DataRow = GetDataRow(dgrTitles.DataKeys.Item(dgrTitles.EditItemIndex).ToString)
                SelectItemFromValue(ddlPublishers, dr("pub_id").ToString)
            End With
        End If


    End Sub

    Private Sub dgrTitles_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgrTitles.EditCommand
        dgrTitles.EditItemIndex = e.Item.ItemIndex
        BindDataGrid()
    End Sub

    Private Sub dgrTitles_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgrTitles.CancelCommand
        dgrTitles.EditItemIndex = -1
        BindDataGrid()
    End Sub

    Private Sub dgrTitles_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgrTitles.DeleteCommand
        ' Get the related row in the Titles table
        Dim dr As DataRow = GetDataRow(dgrTitles.DataKeys.Item(e.Item.ItemIndex).ToString)
        dr.Delete()
        BindDataGrid()
    End Sub

    Private Sub dgrTitles_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles dgrTitles.UpdateCommand
        Dim dgi As DataGridItem = dgrTitles.Items(e.Item.ItemIndex)

        ' Get the related row in the Titles table
        Dim dr As DataRow = GetDataRow(dgrTitles.DataKeys.Item(e.Item.ItemIndex).ToString)

        dr("title") = CType(dgi.Cells(1).Controls(0), TextBox).Text
        Dim ddlPublishers As DropDownList = CType(dgi.FindControl("ddlPublishers"), DropDownList)
        dr("pub_id") = ddlPublishers.SelectedItem.Value
        dr("type") = CType(dgi.Cells(3).Controls(0), TextBox).Text
        dr("price") = CDec(CType(dgi.Cells(4).Controls(0), TextBox).Text)

        dgrTitles.EditItemIndex = -1
        BindDataGrid()
    End Sub

    Function GetDataRow(ByVal id As String) As DataRow
        Dim drTitles() As DataRow
        Dim dr As DataRow

        drTitles = ds.Tables("Titles").Select("title_id='" & id & "'")
        If drTitles.Length > 0 Then
            dr = drTitles(0)
        Else
            'NOOP
        End If
        Return dr
    End Function

    Private Sub btnEval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEval.Click
        Dim NumSelected As Integer
        Dim TotalAmount As Decimal
        Dim dgi As DataGridItem

        For Each dgi In dgrTitles.Items
            ' Check if CheckBox is marked as checked
            Dim chkSelect As CheckBox = CType(dgi.FindControl("chkSelect"), CheckBox)
            If chkSelect.Checked Then
                ' Construct a reference to an individual row in the DataSet
                ' Get the title_id value for corresponding dataListItem
                Dim strID As String = dgrTitles.DataKeys.Item(dgi.ItemIndex).ToString()
                Dim dr As DataRow = GetDataRow(strID)
                If Not dr.IsNull("price") Then
                    TotalAmount += CDec(dr("price"))
                    NumSelected += 1
                End If
            End If
        Next
        lblTotal.Text = String.Format("Total price for {0} selected book(s) is ${1}", _
                NumSelected, TotalAmount)
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Write the Titles rows changed or deleted in the grid back to the database
        Dim cn As New System.Data.OleDb.OleDbConnection(OledbPubsConnString)
        Dim dr As DataRow
        cn.Open()
        For Each dr In ds.Tables("Titles").Rows
            If dr.RowState = DataRowState.Modified Then
                Dim cmd As New System.Data.OleDb.OleDbCommand( _
                     "UPDATE Titles SET title=?, pub_id=?, type=?, price=? WHERE title_id=?", cn)
                cmd.Parameters.Add("@title", dr("title"))
                cmd.Parameters.Add("@pub_id", dr("pub_id"))
                cmd.Parameters.Add("@type", dr("type"))
                cmd.Parameters.Add("@price", dr("price"))
                cmd.Parameters.Add("@title_id", dr("title_id"))
                cmd.ExecuteNonQuery()
            ElseIf dr.RowState = DataRowState.Deleted Then
                Dim cmd As New System.Data.OleDb.OleDbCommand("DELETE FROM Titles WHERE title_id=?", cn)
                cmd.Parameters.Add("@title_id", dr("title_id", DataRowVersion.Original))
                cmd.ExecuteNonQuery()
            End If
        Next
        cn.Close()
        ds.AcceptChanges()
    End Sub

    Private Sub dgrTitles_SortCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridSortCommandEventArgs) Handles dgrTitles.SortCommand
        Dim strSort As String
        Dim StrNewSort As String

        strSort = Me.dgrTitles.Attributes("SortExpr")
        StrNewSort = e.SortExpression

        If Not strSort Is Nothing AndAlso strSort = e.SortExpression Then
            ' Same column sorted again...
            ' Append the keyword Desc to the sort expression
            StrNewSort &= " DESC"
        End If
        Me.dgrTitles.Attributes("SortExpr") = StrNewSort

        BindDataGrid()
    End Sub
End Class
