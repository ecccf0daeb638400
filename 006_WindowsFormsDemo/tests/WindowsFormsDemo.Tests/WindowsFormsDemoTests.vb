' Each test runs the program's Main (as "WindowsFormsDemo.exe [FormName]") on a UI thread and drives
' its forms; xdotool types keys and right-clicks; dialogs are found in Application.OpenForms.
Public Class WindowsFormsDemoTests
    Implements IDisposable

    ''' <summary>
    ''' Thread running the program's Main; Dispose and the dialog tests join it to learn that Main
    ''' has returned.
    ''' </summary>
    Private app As Threading.Thread

    Private Function Start(ParamArray args() As String) As Form
        Dim main As Reflection.MethodInfo = GetType(CallerForm).Assembly.EntryPoint
        ' Main takes one String() parameter, so the array is wrapped in an Object array; passed
        ' bare, its elements would be taken as separate arguments.
        app = New Threading.Thread(Sub() main.Invoke(Nothing, New Object() {args}))
        app.Start()
        ' Forms are found by caption, so this relies on a form's Text matching the name it was
        ' started by.
        Return WaitForForm(If(args.Length > 0, args(0), "CallerForm"))
    End Function

    Private Shared Sub Poll(done As Func(Of Boolean))
        ' Gives up silently after 30 seconds; every caller asserts afterwards, so a timeout shows
        ' as a failed assertion with the real value.
        Dim until As Date = Now.AddSeconds(30)
        Do Until done() OrElse Now > until
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Private Shared Function WaitForForm(caption As String) As Form
        Dim found As Form = Nothing
        ' Application.OpenForms can change while the UI thread opens or closes forms, and
        ' enumerating it then throws InvalidOperationException; that poll is skipped and the next
        ' one retries. Only visible forms count, and the last match wins.
        Poll(Function()
                 Try
                     For Each f As Form In Application.OpenForms
                         If f.Text = caption AndAlso f.Visible Then found = f
                     Next
                 Catch ex As InvalidOperationException
                 End Try
                 Return found IsNot Nothing
             End Function)
        Assert.True(found IsNot Nothing, caption & " did not open")
        Return found
    End Function

    Private Shared Sub Ui(c As Control, a As Action)
        ' Control.Invoke runs the action on the thread that created the control and blocks until
        ' it returns; controls may only be touched from that thread.
        c.Invoke(a)
    End Sub

    Private Shared Function TextOf(c As Control) As String
        Return c.Invoke(New Func(Of String)(Function() c.Text))
    End Function

    Private Shared Sub AssertText(expected As String, c As Control)
        ' Polls first so a delayed update is seen, then asserts so a timeout reports the text
        ' actually shown.
        Poll(Function() TextOf(c) = expected)
        Assert.Equal(expected, TextOf(c))
    End Sub

    Private Shared Function Ctl(f As Form, name As String) As Control
        ' Searches nested child controls too and takes the first match; an unknown name throws
        ' because the result array is empty.
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(f As Form, name As String)
        ' Because Invoke waits for the click handler, this would block for good on a button that
        ' opens a modal form; ClickLater covers that case.
        Ui(f, Sub() CType(Ctl(f, name), Button).PerformClick())
    End Sub

    ' For buttons that open a modal form, whose click returns only when it closes.
    Private Shared Sub ClickLater(f As Form, name As String)
        ' BeginInvoke queues the click and returns at once, so the test can go on to find the
        ' modal form and close it.
        f.BeginInvoke(New Action(Sub() CType(Ctl(f, name), Button).PerformClick()))
    End Sub

    Private Shared Sub SetText(f As Form, name As String, value As String)
        Ui(f, Sub() Ctl(f, name).Text = value)
    End Sub

    ' Focuses the control, puts the pointer on it and sends xdotool's commands (keys, clicks).
    Private Shared Sub Xdo(c As Control, args As String)
        ' p is written inside the Invoke lambda; Invoke is synchronous, so p holds the screen
        ' point before xdotool starts.
        Dim p As Point
        Ui(c, Sub()
                  c.Focus()
                  p = c.PointToScreen(New Point(5, 5))
              End Sub)
        ' The point 5,5 inside the control lies within its area, so xdotool's keys and clicks
        ' reach it as real input; WaitForExit keeps the test from going on before they are sent.
        Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " " & args).WaitForExit()
    End Sub

    ' Closes what is still open, newest first, so the program's Main returns.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Each close is waited for, so the count drops before the next form is taken.
        Do While Application.OpenForms.Count > 0
            Dim f As Form = Application.OpenForms(Application.OpenForms.Count - 1)
            Ui(f, Sub() f.Close())
            Poll(Function() f.IsDisposed OrElse Not f.Visible)
        Loop
        ' Application.Run, or ShowDialog for dialogs, returns only when its form closes, so a
        ' thread that ends within 30 seconds shows that Main finished.
        Assert.True(app.Join(30000))
    End Sub

    <Fact>
    Public Sub CallerFormReportsModelessAndOwnedFormsWhenTheyClose()
        ' The modeless form reports its entries to the caller's label on closing and is disposed
        ' after Close. Each btnShowOwned click opens a numbered form owned by the caller, and a
        ' report is expected whichever way it closes: Cancel or a plain Close.
        Dim caller As Form = Start()
        Dim msg As Control = Ctl(caller, "lblMessage")
        Click(caller, "btnShowModeless")
        Dim callee As Form = WaitForForm("CalleeForm")
        SetText(callee, "txtName", "Ann")
        SetText(callee, "txtAlias", "Annie")
        Click(callee, "btnOK")
        AssertText("CalleeForm is closing" & vbCrLf & "  Name = Ann" & vbCrLf & "  Alias = Annie", msg)
        Assert.True(callee.IsDisposed)

        Click(caller, "btnShowOwned")
        Click(caller, "btnShowOwned")
        Dim first As Form = WaitForForm("Callee Form #1")
        Dim second As Form = WaitForForm("Callee Form #2")
        Assert.Same(caller, second.Owner)
        SetText(second, "txtName", "Bob")
        Click(second, "btnCancel")
        AssertText("Callee Form #2 is closing" & vbCrLf & "  Name = Bob" & vbCrLf & "  Alias = ", msg)
        Ui(first, Sub() first.Close())
        AssertText("Callee Form #1 is closing" & vbCrLf & "  Name = " & vbCrLf & "  Alias = ", msg)
    End Sub

    <Fact>
    Public Sub CallerFormShowsTheModalFormsEntriesOnlyAfterOK()
        Dim caller As Form = Start()
        Dim msg As Control = Ctl(caller, "lblMessage")
        ClickLater(caller, "btnShowModal")
        Dim callee As Form = WaitForForm("CalleeForm")
        SetText(callee, "txtName", "Ann")
        SetText(callee, "txtAlias", "Annie")
        Click(callee, "btnOK")
        AssertText("Name = Ann" & vbCrLf & "Alias = Annie", msg)

        ClickLater(caller, "btnShowModal")
        callee = WaitForForm("CalleeForm")
        SetText(callee, "txtName", "Bob")
        Click(callee, "btnCancel")
        AssertText("The end user canceled the action", msg)

        SetText(caller, "lblMessage", "")
        ClickLater(caller, "btnShowModal")
        callee = WaitForForm("CalleeForm")
        Ui(callee, Sub() callee.Close())
        AssertText("The end user canceled the action", msg)
    End Sub

    <Fact>
    Public Sub CallerFormReportsTheMessageBoxButton()
        Dim caller As Form = Start()
        ClickLater(caller, "btnMessageBox")
        Dim box As Form = WaitForForm("A MessageBox example")
        Assert.Equal({"Abort", "Retry", "Ignore"}, box.Controls.OfType(Of Button)().Select(Function(b) b.Text))
        Ui(box, Sub() box.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Retry").PerformClick())
        AssertText("The user pressed Retry", Ctl(caller, "lblMessage"))
    End Sub

    ' The start shows the dialog modally; a click on OK or Cancel closes it with that result.
    <Theory>
    <InlineData("btnOK", DialogResult.OK)>
    <InlineData("btnCancel", DialogResult.Cancel)>
    Public Sub DialogBaseFormClosesWithTheButtonsResult(button As String, result As DialogResult)
        Dim dlg As Form = Start("DialogBaseForm")
        Xdo(Ctl(dlg, button), "click 1")
        Assert.True(app.Join(30000), "the dialog stayed open")
        Assert.False(dlg.Visible)
        Assert.Equal(result, dlg.DialogResult)
    End Sub

    <Fact>
    Public Sub DialogInheritedFormRefusesSpacesAndCanTypeUpperCase()
        Dim dlg As Form = Start("DialogInheritedForm")
        Dim box As Control = Ctl(dlg, "txtValue")
        Dim ok As Control = Ctl(dlg, "btnOK")
        Assert.False(ok.Enabled)
        Xdo(box, "type ""a b""")
        AssertText("a b", box)
        Assert.True(ok.Enabled)
        Xdo(ok, "click 1")
        Dim err As Form = WaitForForm("Error")
        ' The error text is not read from a control, so every non-public string field of the error
        ' form is searched for it.
        Dim fields = err.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Assert.Contains("Please remove all spaces from this string", fields.Select(Function(x) TryCast(x.GetValue(err), String)))
        Ui(err, Sub() err.Controls.OfType(Of Button)().Single().PerformClick())
        Poll(Function() err.IsDisposed OrElse Not err.Visible)
        Assert.True(dlg.Visible)
        Assert.Equal(DialogResult.None, dlg.DialogResult)

        SetText(dlg, "txtValue", "")
        Assert.False(ok.Enabled)
        Ui(dlg, Sub() CType(Ctl(dlg, "chkUpperCase"), CheckBox).Checked = True)
        Xdo(box, "type ab1")
        AssertText("AB1", box)
        Xdo(ok, "click 1")
        Assert.True(app.Join(30000), "the dialog stayed open")
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
    End Sub

    <Fact>
    Public Sub MenuFormReportsMenusAndRunsItsContextMenus()
        Dim f As Form = Start("MenuForm")
        Dim status As Control = Ctl(f, "lblStatus")
        Dim file As MenuItem = f.Menu.MenuItems(0)
        Ui(f, Sub() file.MenuItems(1).PerformSelect())
        AssertText("Help message for &OPEN", status)
        Ui(f, Sub() file.MenuItems(0).MenuItems(0).PerformClick())
        AssertText("&DATA FILE has been selected", status)
        Ui(f, Sub() file.MenuItems(0).PerformClick())
        Assert.Equal("&DATA FILE has been selected", TextOf(status))

        ' TextBox1's context menu, opened by a right-click and answered by each item's access key.
        Dim t1 As TextBox = Ctl(f, "TextBox1")
        Dim choose = Sub(key As String)
                         SetText(f, "lblStatus", "")
                         ' "click 3" is the right button; the status line confirms the menu is
                         ' open before the access key is typed.
                         Xdo(t1, "click 3")
                         AssertText("Context menu is being displayed", status)
                         Xdo(t1, "key " & key)
                     End Sub
        ' Clearing the selection first makes the selection made by "s" observable.
        Ui(f, Sub() t1.Select(0, 0))
        choose("s")
        Dim selected As New Func(Of String)(Function() t1.SelectedText)
        Poll(Function() t1.Invoke(selected) <> "")
        Assert.Equal("Right-click to display context menu", t1.Invoke(selected))
        choose("c")
        AssertText("", t1)
        choose("t")
        ' Date.Today.ToString() uses the current culture, so the expected text follows the test
        ' machine's date format.
        AssertText(Date.Today.ToString(), t1)
        ' Ctrl+A and Ctrl+X stay the text box's own (select all, cut): no menu shortcut takes them
        SetText(f, "lblStatus", "")
        Xdo(t1, "key ctrl+a ctrl+x")
        AssertText("", t1)
        Assert.Equal("", TextOf(status))

        ' The popup menu is built at run time by this button, with three items that clear the box
        ' or change its case.
        Click(f, "btnCreatePopupMenu")
        Dim t2 As TextBox = Ctl(f, "TextBox2")
        AssertText("Right-click to display a popup menu", t2)
        Dim items As Menu.MenuItemCollection = t2.ContextMenu.MenuItems
        Assert.Equal({"Clear", "Upper Case", "Lower Case"}, items.Cast(Of MenuItem)().Select(Function(m) m.Text))
        Ui(f, Sub() items(1).PerformClick())
        AssertText("RIGHT-CLICK TO DISPLAY A POPUP MENU", t2)
        Ui(f, Sub() items(2).PerformClick())
        AssertText("right-click to display a popup menu", t2)
        Ui(f, Sub() items(0).PerformClick())
        AssertText("", t2)
    End Sub

    <Fact>
    Public Sub TextColorFontFormMatchesNamesBarsAndFont()
        Dim f As Form = Start("TextColorFontForm")
        Dim combo As ComboBox = Ctl(f, "cboKnownColors")
        Dim text As Control = Ctl(f, "TextBox1")
        ' Reads the track bars, so it must run through f.Invoke.
        Dim values = Function() String.Join(",", {"tbarRed", "tbarGreen", "tbarBlue"}.Select(Function(n) CType(Ctl(f, n), TrackBar).Value))
        Assert.Equal(
            {"<not a known color>"}.Concat([Enum].GetNames(GetType(KnownColor))),
            combo.Items.Cast(Of String)())

        Ui(f, Sub() combo.SelectedItem = "Orange")
        AssertText("Red=255, Green=165, Blue=0", Ctl(f, "lblColor"))
        Assert.Equal(Color.Orange.ToArgb(), text.BackColor.ToArgb())
        Assert.Equal("255,165,0", f.Invoke(values))
        Assert.Equal("Orange", TextOf(combo))

        Xdo(Ctl(f, "tbarBlue"), "key End")
        AssertText("Red=255, Green=165, Blue=255", Ctl(f, "lblColor"))
        Assert.Equal(Color.FromArgb(255, 165, 255).ToArgb(), text.BackColor.ToArgb())
        Assert.Equal(0, f.Invoke(New Func(Of Integer)(Function() combo.SelectedIndex)))

        ' Bold is picked from the font dialog's style list; Poll waits until the bold font reaches
        ' the text box.
        ClickLater(f, "btnFont")
        Dim dlg As Form = WaitForForm("Font")
        Ui(dlg, Sub()
                    dlg.Controls.OfType(Of ListBox)().Single(Function(l) l.Items.Contains("Bold")).SelectedItem = "Bold"
                    dlg.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                End Sub)
        Poll(Function() text.Font.Bold)
        Assert.True(text.Font.Bold)
    End Sub

End Class
