''' <summary>
''' A paging user control that shows the current page number in a literal and offers First,
''' Previous, Next and Last buttons. PageCount is cached in a field, kept across postbacks in
''' ViewState, and falls back to 100 when neither holds a value. All four buttons go through the
''' PageNumber setter. It accepts only in-range values that differ from the current page, then
''' refreshes the button states and raises PageChanged. Its IPostBackDataHandler members report no
''' posted data changes.
''' </summary>
Public MustInherit Class PagingBar
    Inherits System.Web.UI.UserControl
    Implements System.Web.UI.IPostBackDataHandler

    Protected WithEvents btnNext As System.Web.UI.WebControls.Button
    Public Event PageChanged As PageChangedEventHandler
    Delegate Sub PageChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Protected WithEvents btnFirst As System.Web.UI.WebControls.Button
    Protected WithEvents btnPrevious As System.Web.UI.WebControls.Button
    Protected WithEvents btnLast As System.Web.UI.WebControls.Button
    Protected WithEvents litPageNumber As System.Web.UI.WebControls.Literal

    ''' <summary>
    ''' -1 marks the count as not yet read; the PageCount getter fills it on first use.
    ''' </summary>
    Dim m_PageCount As Integer = -1

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region
    Public Property PageNumber() As Integer

        Get
            ' The literal's text is the only place the current page number is held, so each read
            ' converts it back to an integer.
            Return CType(litPageNumber.Text.TrimStart, Integer)
        End Get

        Set(ByVal Value As Integer)

            ' Example: with PageCount 50, a value of 0 or 51 is dropped silently, and 50 while
            ' already on page 50 does nothing, so PageChanged fires only on a real change.
            If Value >= 1 And Value <= Me.PageCount Then
                If Value <> Me.PageNumber Then
                    litPageNumber.Text = Value.ToString()
                    ' This must come after the text update, because UpdateButtonState reads
                    ' PageNumber back from the literal.
                    UpdateButtonState()
                    RaiseEvent PageChanged(Me, System.EventArgs.Empty)
                End If
            End If

        End Set

    End Property

    Public Property PageCount() As Integer

        Get

            ' Example: after PageCount = 50 on an earlier request, the first read on a postback
            ' finds 50 in ViewState; if no count was ever set, it gets 100.
            If m_PageCount < 0 Then
                Dim o As Object = ViewState("PageCount")
                If Not o Is Nothing Then
                    m_PageCount = CInt(o)
                Else
                    m_PageCount = 100
                End If
            End If

            Return m_PageCount

        End Get

        Set(ByVal Value As Integer)
            ' Values below 1 are ignored, leaving both the cached and the stored count unchanged.
            If Value >= 1 Then
                m_PageCount = Value
                UpdateButtonState()
                ViewState("PageCount") = Value
            End If
        End Set

    End Property

    ''' <summary>
    ''' Example: page 1 of 50 disables First and Previous and enables Next and Last; page 50 of 50
    ''' does the reverse.
    ''' </summary>
    Sub UpdateButtonState()
        btnFirst.Enabled = (PageNumber > 1)
        btnPrevious.Enabled = (PageNumber > 1)
        btnNext.Enabled = (PageNumber < PageCount)
        btnLast.Enabled = (PageNumber < PageCount)
    End Sub

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        Me.PageNumber = 1
    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        Me.PageNumber = Me.PageCount
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ' On page 1 this asks for page 0, which the setter rejects, so nothing changes and no
        ' event is raised.
        Me.PageNumber = Me.PageNumber - 1
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.PageNumber = Me.PageNumber + 1
    End Sub

    ''' <summary>
    ''' Returning False tells the page that no posted data changed, so RaisePostDataChangedEvent is
    ''' not called for this control.
    ''' </summary>
    Public Function LoadPostData(ByVal postDataKey As String, ByVal postCollection As System.Collections.Specialized.NameValueCollection) As Boolean Implements System.Web.UI.IPostBackDataHandler.LoadPostData
        Return False

    End Function

    Public Sub RaisePostDataChangedEvent() Implements System.Web.UI.IPostBackDataHandler.RaisePostDataChangedEvent
        ' no action required 
    End Sub
End Class
