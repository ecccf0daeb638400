Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Drawing

''' <summary>
''' Page that binds Titles to DataList1 and lets the visitor swap its item templates, either from
''' user control files picked in two dropdowns or from a template built in code.
''' </summary>
Public Class DynamicTemplateForm
    Inherits System.Web.UI.Page
    Protected WithEvents DataList1 As System.Web.UI.WebControls.DataList
    Protected WithEvents btnCustom As System.Web.UI.WebControls.Button
    Protected WithEvents ddlAlternateTemplate As System.Web.UI.WebControls.DropDownList
    Protected WithEvents ddlItemTemplate As System.Web.UI.WebControls.DropDownList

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
        ' The dropdowns and the list are filled only on the first request; on postback the
        ' selection handler and the button rebind the list themselves.
        If Not IsPostBack Then
            ' fill dropdowns
            Dim listAvailTemplates As Hashtable = New Hashtable(4)
            ' Keys become the visible text and the .ascx file names become the values passed to
            ' LoadTemplate. A Hashtable keeps no insertion order, so the dropdowns can list these
            ' in a different order.
            listAvailTemplates.Add("Black on yellow", "Black_on_yellow.ascx")
            listAvailTemplates.Add("Blue on orange", "Blue_on_orange.ascx")
            listAvailTemplates.Add("Blue on white", "Blue_on_white.ascx")
            listAvailTemplates.Add("White on blue", "White_on_blue.ascx")
            ddlItemTemplate.DataSource = listAvailTemplates
            ddlItemTemplate.DataTextField = "Key"
            ddlItemTemplate.DataValueField = "Value"
            ddlItemTemplate.DataBind()
            ' Both dropdowns share one table, so each offers the same four templates.
            ddlAlternateTemplate.DataSource = listAvailTemplates
            ddlAlternateTemplate.DataTextField = "Key"
            ddlAlternateTemplate.DataValueField = "Value"
            ddlAlternateTemplate.DataBind()

            ' no selections
            ddlItemTemplate.SelectedIndex = -1
            ddlAlternateTemplate.SelectedIndex = -1

            BindDataList()
        End If
    End Sub

    ' utility function used by both demos
    Sub BindDataList()
        Dim con As OleDb.OleDbConnection
        Dim cmdSelect As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader

        ' The list is bound to a live reader, so DataBind must run while the connection is still
        ' open.
        con = New OleDb.OleDbConnection(ConnStrings.OledbPubsConnString)
        con.Open()
        Try
            cmdSelect = New OleDb.OleDbCommand("SELECT * FROM Titles", con)
            dr = cmdSelect.ExecuteReader()

            DataList1.DataSource = dr
            DataList1.DataBind()

            ' The reader is closed before the connection it occupies.
            dr.Close()
        Finally
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Handles both dropdowns, so changing either one reloads both templates from the current
    ''' selections.
    ''' </summary>
    Private Sub ddlItemTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlAlternateTemplate.SelectedIndexChanged, ddlItemTemplate.SelectedIndexChanged
        ' *** LoadTemplate
        ' load user controls (i.e. .ascx files) as templates.
        ' Allows for "UI" expression to template.
        ' The "UserControl" is compiled behind the scenes
        ' as an "ITemplate"
        Dim templatePath As String = ddlItemTemplate.SelectedItem.Value
        ' Templates set in code are not kept between requests, so the list is rebound right after
        ' setting them.
        DataList1.ItemTemplate = Me.LoadTemplate(templatePath)

        templatePath = ddlAlternateTemplate.SelectedItem.Value
        DataList1.AlternatingItemTemplate = Me.LoadTemplate(templatePath)

        BindDataList()
    End Sub

    Private Sub btnCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustom.Click
        ' use a custom template defined in code
        DataList1.AlternatingItemTemplate = Nothing
        ' Fore colour, then back colours for ItemIndex Mod 3 equal to 0, 1 and 2.
        DataList1.ItemTemplate = New MyCustomTemplate(Color.Blue, Color.White, Color.Cyan, Color.LightGreen)
        BindDataList()
    End Sub
End Class

''' <summary>
''' ITemplate that puts one coloured panel in each DataListItem, holding a bold title label and a
''' price label that are filled when the panel binds.
''' </summary>
Friend Class MyCustomTemplate
    Implements Web.UI.ITemplate

    ''' <summary>
    ''' Each InstantiateIn reassigns this WithEvents field, which moves the DataBinding handler to
    ''' the new panel; earlier panels no longer raise it.
    ''' </summary>
    Private WithEvents pan As Panel
    Public ForeColor As Color
    Public BackColor, AltBackColor, AltBackColor2 As Color

    Sub New(ByVal foreColor As Color, ByVal backColor As Color, ByVal altBackColor As Color, ByVal altBackColor2 As Color)
        Me.ForeColor = foreColor
        Me.BackColor = backColor
        Me.AltBackColor = altBackColor
        Me.AltBackColor2 = altBackColor2
    End Sub

    Sub InstantiateIn(ByVal container As Control) Implements Web.UI.ITemplate.InstantiateIn
        ' Container represents the control into which the template
        ' will be instantiated (i.e. a "DataListItem")
        Dim ctr As WebControls.DataListItem = DirectCast(container, DataListItem)

        ' add a panel
        pan = New Panel()
        pan.ForeColor = Me.ForeColor
        ' Colours cycle in threes: items 0, 3, 6 get BackColor, 1, 4 get AltBackColor, 2, 5 get
        ' AltBackColor2.
        Select Case (ctr.ItemIndex Mod 3)
            Case 0
                pan.BackColor = Me.BackColor
            Case 1
                pan.BackColor = Me.AltBackColor
            Case 2
                pan.BackColor = Me.AltBackColor2
        End Select
        pan.Width = ctr.Width ' inherit width
        pan.Height = ctr.Height ' inherit height

        ' Controls are added to panel so they will automatically have
        ' access to data supplied to panel. The panel will automatically
        ' have the datasource
        pan.Controls.Add(New LiteralControl("<b>"))
        ' The labels sit at child positions 1 and 3, which pan_DataBinding reads by index; adding
        ' or reordering children breaks those casts.
        pan.Controls.Add(New Label())
        pan.Controls.Add(New LiteralControl("</b> - "))
        pan.Controls.Add(New Label())

        ' add panel to container 
        ctr.Controls.Add(pan)
    End Sub

    Private Sub pan_DataBinding(ByVal sender As Object, ByVal e As System.EventArgs) Handles pan.DataBinding
        ' elements have already been added to panel
        ' Panel automatically has DataSource 
        ' starting with panel, get a reference to container
        Dim ctr As WebControls.DataListItem = DirectCast(pan.NamingContainer, DataListItem)
        ' now, get a reference to row of data object that will
        ' be used to perform the data-binding
        Dim drv As Data.Common.DbDataRecord = DirectCast(ctr.DataItem, Data.Common.DbDataRecord)

        ' The Label controls themselves do not have a DataSource 
        ' property, so they must be manipulated as members of a 
        ' collection
        Dim lblTitle As Label
        lblTitle = DirectCast(pan.Controls(1), Label)
        lblTitle.Text = drv("title").ToString()

        Dim lblPrice As Label
        lblPrice = DirectCast(pan.Controls(3), Label)
        ' price may be null
        If drv("price").ToString().Length > 0 Then
            ' The raw decimal text is used, so 19.99 shows as "$19.99" with no currency
            ' formatting.
            lblPrice.Text = "$" + drv("price").ToString()
            ' Only prices strictly above 20 turn red and bold; exactly 20 stays plain. The cast
            ' runs only here, where the price is not null.
            If CType(drv("price"), Decimal) > Convert.ToDecimal(20) Then
                lblPrice.ForeColor = Color.Red
                lblPrice.Font.Bold = True
            End If
        Else
            lblPrice.Text = "(unknown price)"
            lblPrice.Font.Italic = True
        End If
    End Sub

End Class
