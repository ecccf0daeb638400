Public Class MenuForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub MenuForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '--- Quick way to code repetitive assignments for Select and Click events
        InitializeMenuEvents(Me.Menu, AddressOf MenuItem_Click, AddressOf MenuItem_Select)
    End Sub
    ''' <summary>
    ''' Walks the menu tree from Me.Menu, which InitializeComponent sets to MainMenu1, so ctxTextBox
    ''' items get only their own Handles handlers here.
    ''' </summary>
    Sub InitializeMenuEvents(ByVal m As Menu, _
            ByVal ClickEvent As EventHandler, ByVal SelectEvent As EventHandler)
        '--- Code replication of click and select assignments for menu items
        Dim mi, miChild As MenuItem
        ' The top-level call passes the MainMenu itself, which gets no handlers.
        If TypeOf m Is MenuItem Then        'This is true for all but first call
            mi = m  'Cast menu to a menu item
            AddHandler mi.Select, SelectEvent   'Assign Select event handler
            ' Items with subitems get only Select, so opening a submenu never reports it as
            ' chosen. Separators have no subitems and do get Click.
            If m.MenuItems.Count = 0 Then  'Is this a menu item without subitems?
                '--- Only menu items without a popup menu get the click event
                AddHandler mi.Click, ClickEvent
            End If
        End If

        '--- Recursive call to all menu items in a menu
        For Each miChild In m.MenuItems
            InitializeMenuEvents(miChild, ClickEvent, SelectEvent)
        Next miChild
    End Sub
    Private Sub MenuItem_Select(ByVal sender As Object, ByVal e As EventArgs)
        Dim mi As MenuItem = sender
        ' The text keeps its "&" marker, so "&Open" becomes "Help message for &OPEN".
        lblStatus.Text = "Help message for " & mi.Text.ToUpper()
    End Sub
    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim mi As MenuItem = sender
        lblStatus.Text = mi.Text.ToUpper() & " has been selected"
    End Sub
    Private Sub mnuClearAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearAll.Click
        Dim tb As TextBox = GetSourceTextBox(sender)
        tb.Text = ""
    End Sub
    Private Sub mnuTodaysDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTodaysDate.Click
        ' Replaces the selection, or inserts at the caret when nothing is selected. Today has a
        ' midnight time, so the string includes it.
        GetSourceTextBox(sender).SelectedText = DateTime.Today.ToString()
    End Sub
    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Dim tb As TextBox = GetSourceTextBox(sender)
        tb.SelectionStart = 0
        ' The TextBox limits this to the text length, so texts longer than 9999 characters are
        ' only selected partly.
        tb.SelectionLength = 9999
        tb = Nothing
    End Sub
    Public Function GetSourceTextBox(ByVal sender As Object) As TextBox
        '--- Returns reference to the ContextMenu source control
        Dim mi As MenuItem = sender  'Cast sender reference
        ' Works only for items placed directly in a ContextMenu whose source control is a TextBox.
        ' A nested item's Parent is a MenuItem and the cast fails.
        Dim ctx As ContextMenu = mi.Parent
        Return ctx.SourceControl
    End Function
    Private Sub MenuForm_MenuStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MenuStart
        lblStatus.Text = "Select a menu command to see its description"
    End Sub
    Private Sub MenuForm_MenuComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MenuComplete
        lblStatus.Text = ""
    End Sub
    Private Sub btnCreatePopupMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreatePopupMenu.Click
        CreateContextMenu()
    End Sub
    Public Sub CreateContextMenu()
        '--- Creates a new ContextMenu for TextBox2
        Dim cm As New ContextMenu
        With cm.MenuItems
            .Add(New MenuItem("Clear", AddressOf ContextMenu_Click))
            .Add(New MenuItem("Upper Case", AddressOf ContextMenu_Click))
            .Add(New MenuItem("Lower Case", AddressOf ContextMenu_Click))
        End With
        Me.TextBox2.ContextMenu = cm
        Me.TextBox2.Text = "Right-click to display a popup menu"
    End Sub
    Private Sub ContextMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnu As MenuItem = sender
        Dim txt As String = mnu.Text

        ' Dispatch depends on the captions set in CreateContextMenu, so renaming an item there
        ' breaks its case.
        Select Case txt
            Case "Clear"
                TextBox2.Text = ""
            Case "Upper Case"
                TextBox2.Text = TextBox2.Text.ToUpper()
            Case "Lower Case"
                TextBox2.Text = TextBox2.Text.ToLower()
        End Select
    End Sub
    Private Sub ctxTextBox_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxTextBox.Popup
        lblStatus.Text = "Context menu is being displayed"
    End Sub

End Class
