''' <summary>
''' Starts the program's own entry point on a thread of its own with a form name, waits until the
''' first open form has a handle, and keeps that form. Every control read or action then goes
''' through Invoke on that form's thread. WaitFor pumps messages and fails after its timeout, and
''' Dispose closes the form so Application.Run returns before joining the thread. The tests check
''' that AddressForm shows its five address boxes, that each countdown label starts, restarts and
''' ticks on its own timer, and that the role combo shows each role's boxes.
''' </summary>
Public Class CustomControlsTests
    Implements IDisposable

    Private m_Form As Form
    Private m_Thread As Threading.Thread

    ' Runs the program's own entry point on a thread of its own and waits for its form.
    Private Sub StartProgram(ByVal ParamArray args() As String)
        m_Thread = New Threading.Thread(Sub() GetType(CustomControlsTest.AddressForm).Assembly.EntryPoint.Invoke(Nothing, New Object() {args}))
        m_Thread.Start()
        WaitFor(Function() Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).IsHandleCreated)
        m_Form = Application.OpenForms(0)
        m_Form.Invoke(New MethodInvoker(Sub() Return))
    End Sub

    Private Function OnForm(Of T)(ByVal f As Func(Of T)) As T
        Return CType(m_Form.Invoke(f), T)
    End Function

    Private Function Ctl(ByVal name As String) As Control
        Return OnForm(Function() m_Form.Controls(name))
    End Function

    Private Function TextOf(ByVal name As String) As String
        Return OnForm(Function() m_Form.Controls(name).Text)
    End Function

    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until done()
            Assert.True(sw.Elapsed.TotalSeconds < seconds, "timed out")
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_Form IsNot Nothing Then m_Form.Invoke(New MethodInvoker(AddressOf m_Form.Close))
        If m_Thread IsNot Nothing Then m_Thread.Join(10000)
    End Sub

    <Fact>
    Public Sub AddressFormShowsTheAddressControl()
        StartProgram()
        Assert.IsType(Of CustomControlsTest.AddressForm)(m_Form)
        Dim address As Control = Ctl("AddressControl1")
        Assert.IsType(Of AddressControl)(address)
        Assert.True(OnForm(Function() address.Visible))
        For Each field As String In New String() {"Name", "Street", "City", "State", "Zip"}
            Assert.True(OnForm(Function() address.Controls("txt" & field).Visible), field)
        Next
    End Sub

    <Fact>
    Public Sub EachStartButtonCountsItsOwnLabelDownAndRestartsIt()
        StartProgram("CountdownForm")
        Dim starts() As String = {"5", "8", "10", "12"}
        Dim press = Sub(i As Integer)
                        Dim b As Button = CType(Ctl("Button" & i), Button)
                        m_Form.Invoke(New MethodInvoker(AddressOf b.PerformClick))
                    End Sub
        For i As Integer = 1 To 4
            press(i)
            Assert.Equal(starts(i - 1), TextOf("CountdownLabel" & i))
        Next
        WaitFor(Function() TextOf("CountdownLabel1") = "4")
        press(1) ' a second click restarts the count
        Assert.Equal("5", TextOf("CountdownLabel1"))
        Dim sw As Stopwatch = Stopwatch.StartNew()
        WaitFor(Function() TextOf("CountdownLabel1") = "0")
        Assert.True(sw.Elapsed.TotalSeconds > 4.5, "counted faster than once a second")
        For i As Integer = 2 To 4
            Dim n As Integer = CInt(TextOf("CountdownLabel" & i))
            Assert.InRange(n, 1, CInt(starts(i - 1)) - 1)
        Next
        WaitFor(Function() TextOf("CountdownLabel2") = "0")
        Assert.Equal("0", TextOf("CountdownLabel1"))
    End Sub

    <Fact>
    Public Sub RoleComboShowsEachRolesControls()
        StartProgram("ExtenderForm")
        Dim combo As ComboBox = CType(Ctl("cboRole"), ComboBox)
        Dim shown As Func(Of String) = Function() String.Join(",", Array.FindAll(New String() {"TextBox1", "TextBox2", "TextBox3", "TextBox4"}, Function(n) m_Form.Controls(n).Visible))
        Assert.Equal("(unknown)", OnForm(Function() combo.Text))
        Assert.Equal("TextBox1", OnForm(shown))
        For Each pair As String() In New String()() {
                New String() {"Manager", "TextBox1,TextBox2"},
                New String() {"Accountant", "TextBox1,TextBox3,TextBox4"},
                New String() {"TechSupport", "TextBox1,TextBox4"},
                New String() {"(unknown)", "TextBox1"}}
            m_Form.Invoke(New MethodInvoker(Sub() combo.SelectedIndex = combo.Items.IndexOf(pair(0))))
            Assert.Equal(pair(1), OnForm(shown))
        Next
    End Sub

End Class
