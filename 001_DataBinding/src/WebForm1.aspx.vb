' Loads rows from the Titles and Publishers tables into two drop-down lists, shows the selected
' title's fields in text boxes and writes edits back with a parameterized UPDATE. On the first
' request Page_Load fills both lists and then shows the first title. Later postbacks go to
' ShowTitleInfo when the title selection changes, or to UpdateTitle on save. Every method shares
' the connection field cn, opens it if it is closed, and Page_Unload closes it when the request
' ends.
Imports System.Data.SqlClient

Public Class WebForm1
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents TextBox1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents ddlTitles As System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtTitle As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtPrice As System.Web.UI.WebControls.TextBox
    Protected WithEvents btnSave As System.Web.UI.WebControls.Button
    Protected WithEvents txtType As System.Web.UI.WebControls.TextBox
    Protected WithEvents ddlPublishers As System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' One connection per page instance, shared by every query below and closed in Page_Unload.
    ''' </summary>
    Private cn As New SqlConnection(ConnStrings.SqlPubsConnString)

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Put user code to initialize the page here
        If Not IsPostBack Then
            'Init the listboxes
            FillListControl(ddlTitles, cn, "Titles", "title", "title_id")
            ' Publishers are bound before ShowTitleInfo runs, because that call passes the title's
            ' pub_id to this list.
            FillListControl(ddlPublishers, cn, "Publishers", "pub_name", "pub_id")

            ' Shows the first title's details; if Titles has no rows, Items(0) does not exist and
            ' this throws.
            ShowTitleInfo(ddlTitles.Items(0).Value)
        End If
    End Sub

    ''' <summary>
    ''' Binds any list control to two columns of one table. For example, textField "title" becomes
    ''' the visible text and valueField "title_id" becomes each item's value.
    ''' </summary>
    Public Sub FillListControl(ByVal ctrl As System.Web.UI.WebControls.ListControl, _
    ByVal cn As System.Data.IDbConnection, _
    ByVal tableName As String, ByVal textField As String, _
    ByVal valueField As String)
        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        Dim cmd As System.Data.IDbCommand = cn.CreateCommand()
        cmd.CommandText = String.Format("SELECT {0},{1} FROM {2}", _
            textField, valueField, tableName)

        Dim dr As System.Data.IDataReader = cmd.ExecuteReader()

        ctrl.DataSource = dr
        ctrl.DataTextField = textField
        ctrl.DataValueField = valueField
        ctrl.DataBind()

        ' The reader is closed so the shared connection is free for the next command.
        dr.Close()
    End Sub

    Public Sub ShowTitleInfo(ByVal titleId As String)
        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        Dim cmd As New SqlCommand("SELECT * FROM Titles WHERE title_id=@title_id", cn)
        cmd.Parameters.Add("@title_id", titleId)
        ' title_id picks out one title, so only the first row is read.
        Dim dr As SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
        dr.Read()

        txtTitle.Text = dr("title").ToString()
        txtPrice.Text = dr("price").ToString()
        txtType.Text = dr("type").ToString()
        Functions.SelectItemFromValue(ddlPublishers, dr("pub_id").ToString)
        dr.Close()
    End Sub

    Private Sub ddlTitles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlTitles.SelectedIndexChanged
        ShowTitleInfo(ddlTitles.SelectedItem.Value)
    End Sub


    Public Sub UpdateTitle(ByVal title_id As String, ByVal title As String, ByVal price As String, _
    ByVal type As String, ByVal pub_id As String)

        Dim str As String = "UPDATE Titles SET title=@title, price=@price, type=@type, pub_id=@pub_id WHERE title_id=@title_id"

        Dim cmd As New SqlCommand(str, cn)

        cmd.Parameters.Add("@title", title)
        ' CDec turns the price text into a Decimal, for example "19.99" into 19.99. Text that is
        ' not numeric throws before the update runs.
        cmd.Parameters.Add("@price", CDec(price))
        cmd.Parameters.Add("@type", type)
        cmd.Parameters.Add("@pub_id", pub_id)
        cmd.Parameters.Add("@title_id", title_id)

        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If

        cmd.ExecuteNonQuery()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim titleId, publisherId As String

        titleId = ddlTitles.SelectedItem.Value

        publisherId = ddlPublishers.SelectedItem.Value

        UpdateTitle(titleId, txtTitle.Text, txtPrice.Text, txtType.Text, publisherId)
        ' Renames the visible list item so the edit shows without rebinding; its value, the
        ' title_id, is unchanged.
        ddlTitles.SelectedItem.Text = txtTitle.Text
    End Sub

    Private Sub Page_Unload(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Unload
        If Not cn.State = ConnectionState.Closed Then
            cn.Close()
        End If
    End Sub

End Class
