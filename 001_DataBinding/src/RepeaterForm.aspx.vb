Option Explicit On 

Imports System.Web.UI.WebControls

''' <summary>
''' Binds Publishers to two repeaters. The first shows each city and a total count, and the second
''' raises a command for the row the visitor clicks.
''' </summary>
Public Class RepeaterForm
    Inherits System.Web.UI.Page
    Protected WithEvents Repeater2 As System.Web.UI.WebControls.Repeater
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents Repeater1 As System.Web.UI.WebControls.Repeater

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
        If Not Page.IsPostBack Then
            Dim con As OleDb.OleDbConnection
            Dim cmd As OleDb.OleDbCommand
            Dim dr As OleDb.OleDbDataReader
            con = New OleDb.OleDbConnection(ConnStrings.BiblioConnString)
            cmd = New OleDb.OleDbCommand("SELECT * FROM Publishers", con)
            con.Open()
            Try
                ' A reader is forward-only and is used up by one bind, so the command is run again for
                ' Repeater2. Each reader is closed before the next one opens on the same connection.
                dr = cmd.ExecuteReader()
                Repeater1.DataSource = dr
                ' *** Databind
                Repeater1.DataBind()
                dr.Close()

                dr = cmd.ExecuteReader()
                Repeater2.DataSource = dr
                Repeater2.DataBind()
                dr.Close()
            Finally
                con.Close()
            End Try

        End If
    End Sub


    '------------------------------------------------------
    ' ItemCreated/ItemDataBound Event handlers
    '------------------------------------------------------
    ' handle both item and alternating item
    Private Sub Repeater1_ItemDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles Repeater1.ItemDataBound
        Select Case e.Item.ItemType
            ' Header, footer and separator items carry no data, so only data rows are handled.
            Case ListItemType.Item, ListItemType.AlternatingItem
                ' we are databound to an IDataReader which is
                ' forward only, so each data item is a DbDataRecord
                Dim drv As Data.Common.DbDataRecord
                drv = CType(e.Item.DataItem, Data.Common.DbDataRecord)

                Dim city As String = drv.Item("city").ToString()
                ' A null or empty city adds nothing, because DBNull gives an empty string.
                If city.Length > 0 Then
                    Dim lit As New Web.UI.WebControls.Literal()
                    lit.Text = " - " + city
                    ' The literal is added after the controls the item template already created.
                    e.Item.Controls.Add(lit)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Starts at zero on every request and counts only data items. The footer is created after all
    ''' of them, so its total covers every row.
    ''' </summary>
    Private itemCount As Integer

    Private Sub Repeater1_ItemCreated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.RepeaterItemEventArgs) Handles Repeater1.ItemCreated
        Select Case e.Item.ItemType
            Case ListItemType.Item, ListItemType.AlternatingItem
                itemCount += 1
            Case ListItemType.Footer
                ' add literal control showing total record count
                ' tabled here if processing finished before reaching
                ' the footer
                Dim lit As New Web.UI.WebControls.Literal
                ' For example, eight rows give "8 publishers."
                lit.Text = itemCount.ToString() + " publishers."
                e.Item.Controls.Add(lit)
        End Select
    End Sub

    Private Sub Repeater2_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.RepeaterCommandEventArgs) Handles Repeater2.ItemCommand
        ' *** ItemCommand
        Select Case e.CommandName
            Case "moreinfo"
                ' CommandArgument carries the PubId of the row whose button was clicked.
                Dim id As String = e.CommandArgument.ToString()
                Label1.Text = "User requested information on publisher with PubId=" + id
        End Select
    End Sub

End Class
