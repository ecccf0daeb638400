Imports System.Web.UI.WebControls

Public Class DataListForm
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

    ' Define a ConnectionObjectInstance for this aspx file
    Dim cn As New System.Data.OleDb.OleDbConnection(OledbPubsConnString)

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsPostBack Then
            BindBookList()
        End If
    End Sub

    Private Sub Page_Unload(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles MyBase.Unload
        If cn.State = ConnectionState.Open Then
            cn.Close()
        End If
    End Sub

    Sub BindBookList()
        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        ' Populate the BookList DataList control
        Dim selectBook As String = "SELECT title_id, title FROM Titles"

        If dlstBooks.SelectedIndex >= 0 Or dlstBooks.EditItemIndex >= 0 Then
            selectBook = "SELECT Titles.*, Publishers.pub_name FROM Titles " & _
                      "INNER JOIN Publishers ON Titles.pub_id=Publishers.pub_id"
        End If

        Dim cmd As New System.Data.OleDb.OleDbCommand(selectBook, cn)
        Dim dr As System.Data.OleDb.OleDbDataReader = cmd.ExecuteReader()
        dlstBooks.DataSource = dr
        dlstBooks.DataKeyField = "title_id"
        dlstBooks.DataBind()
        dr.Close()

        If dlstBooks.EditItemIndex >= 0 Then
            ' If we are in edit mode, we have to bind the DropDownlist to a datasource
            Dim dli As DataListItem = dlstBooks.Items(dlstBooks.EditItemIndex)
            ' Get the dropdownlist and publishers control
            Dim ddlPublishers As DropDownList = CType(dli.FindControl("ddlPublishers"), DropDownList)
            Dim litPubId As Literal = CType(dli.FindControl("litPubId"), Literal)

            ' get the Publishers table and bind the combo to it
            Dim cmd2 As New System.Data.OleDb.OleDbCommand("SELECT pub_id, pub_name FROM Publishers", cn)
            Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader()
            With ddlPublishers
                .DataSource = dr2
                .DataTextField = "pub_name"
                .DataValueField = "pub_id"
                .DataBind()
                dr2.Close()
                ' Select the corresponding item in the list
                SelectItemFromValue(ddlPublishers, litPubId.Text)
            End With

        End If

    End Sub

    Private Sub dlstBooks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlstBooks.SelectedIndexChanged
        ' end edit state
        dlstBooks.EditItemIndex = -1

        BindBookList()
    End Sub

    Private Sub dlstBooks_EditCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles dlstBooks.EditCommand
        dlstBooks.SelectedIndex = -1
        dlstBooks.EditItemIndex = e.Item.ItemIndex
        BindBookList()
    End Sub

    Private Sub dlstBooks_CancelCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles dlstBooks.CancelCommand
        dlstBooks.EditItemIndex = -1
        BindBookList()
    End Sub

    Private Sub dlstBooks_DeleteCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles dlstBooks.DeleteCommand
        ' Remove the book from the database, based on the title_id
        Dim title_id As String = dlstBooks.DataKeys(e.Item.ItemIndex).ToString
        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        Dim cmd As New System.Data.OleDb.OleDbCommand("DELETE Titles WHERE title_id=?", cn)
        cmd.Parameters.Add("@title_id", title_id)
        cmd.ExecuteNonQuery()
        BindBookList()
    End Sub

    Private Sub dlstBooks_UpdateCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles dlstBooks.UpdateCommand
        ' Update the record into the database

        ' Get DataListItem
        Dim dli As DataListItem = dlstBooks.Items(e.Item.ItemIndex)

        ' Get the title-id
        Dim title_id As String = dlstBooks.DataKeys(e.Item.ItemIndex).ToString

        ' Get the value to update

        Dim txtTitle As TextBox = CType(dli.FindControl("txtTitle"), TextBox)
        Dim newTitleName As String = txtTitle.Text

        Dim txtType As TextBox = CType(dli.FindControl("txtType"), TextBox)
        Dim newTitleType As String = txtType.Text

        Dim txtPrice As TextBox = CType(dli.FindControl("txtPrice"), TextBox)
        Dim newTitlePrice As Decimal = CType(txtPrice.Text, Decimal)

        Dim ddlPublishers As DropDownList = CType(dli.FindControl("ddlPublishers"), DropDownList)
        Dim newTitlePubId As String = ddlPublishers.SelectedItem.Value


        ' Update table content by mean of parameter tokens
        ' Notice the OLE-DB syntax!
        Dim cmd As New System.Data.OleDb.OleDbCommand( _
             "UPDATE Titles SET title=?, pub_id=?, " & _
             "type=?, price=? WHERE title_id=?", cn)

        ' NOTE: Parameters in a SQL statement for the OleDb Provider are
        '               described by Question Marks ("?")...
        '       Parameters are defined in an EXACT ORDER MATCHING
        '               the POSITION of their use inside the SQL statement
        '               NOT BY NAME!!!
        '       The above line is the same of
        '               UPDATE titles set title=@title, pub_id=@pub_id, etc...
        '       so that the first parameter we find is @title because
        '               of the first "?" in the SQL statement, etc...
        cmd.Parameters.Add("@title", newTitleName)
        cmd.Parameters.Add("@pub_id", newTitlePubId)
        cmd.Parameters.Add("@type", newTitleType)
        cmd.Parameters.Add("@price", newTitlePrice)
        cmd.Parameters.Add("@title_id", title_id)

        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        cmd.ExecuteNonQuery()

        dlstBooks.EditItemIndex = -1
        dlstBooks.SelectedIndex = e.Item.ItemIndex

        ' Rebind
        BindBookList()
    End Sub


    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        ' Get info about files in the specified folder, taken relative to the site's folder;
        ' a folder outside the site is refused
        Dim root As String = System.IO.Path.GetFullPath(Request.PhysicalApplicationPath)
        Dim path As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(root, txtPath.Text))
        If Not (path & System.IO.Path.DirectorySeparatorChar).StartsWith(root) Then
            Throw New HttpException(403, "The folder must lie inside the site's folder")
        End If
        Dim listOfFiles As New ArrayList(100)
        Dim fileName As String

        For Each fileName In System.IO.Directory.GetFiles(path)
            Dim ext As String = System.IO.Path.GetExtension(fileName).ToLower
            Select Case ext
                Case ".gif", ".ico", ".bmp", ".jpg", ".jpeg"
                    ' Only save information for GIF, ICO, BMP, JPG, JPEG, imagery
                    listOfFiles.Add(fileName)
                Case Else
                    ' Don't save information for other file types
            End Select
        Next

        dlstFiles.DataSource = listOfFiles
        dlstFiles.DataBind()

    End Sub

    Public Function GetSelectedFiles() As ArrayList
        Dim listOfFiles As New ArrayList(100)
        Dim dli As DataListItem

        For Each dli In dlstFiles.Items
            ' Check if CheckBox is marked as checked
            Dim chkFile As CheckBox = CType(dli.FindControl("chkFile"), CheckBox)
            If chkFile.Checked Then
                ' Get the image URL for corresponding dataListItem
                Dim img As Image = CType(dli.FindControl("imgFile"), Image)
                listOfFiles.Add(img.ImageUrl)
                img = Nothing
            End If
        Next

        Return listOfFiles

    End Function

    Private Sub btnDisplayFileNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayFileNames.Click
        Dim listOfFiles As ArrayList = GetSelectedFiles()
        rptFilenames.DataSource = listOfFiles
        rptFilenames.DataBind()
    End Sub


End Class
