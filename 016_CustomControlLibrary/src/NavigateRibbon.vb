' Pager ribbon that renders First, Previous, Next and Last links, each of which posts back to this
' control with its command name as the event argument. RaisePostBackEvent turns that argument into
' a new page number kept in view state. It raises PageChanged only when the number actually
' changes. PageCount and PageNumber default to 100 and 1 until they are set.
Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

<ToolboxDataAttribute("<{0}:NavigateRibbon runat=server></{0}:NavigateRibbon>")> _
Public Class NavigateRibbon
  Inherits WebControl
  Implements IPostBackEventHandler

  Public Event PageChanged As EventHandler

  <
  Description("The number of pages")> _
  Public Property PageCount() As Integer
    Get
      Dim temp As Object = ViewState("PageCount")
      If temp Is Nothing Then
        Return 100
      Else
        Return CInt(temp)
      End If
    End Get
    Set(ByVal Value As Integer)
      ViewState("PageCount") = Value
    End Set
  End Property

  <
  Description("The current page number")> _
  Public Property PageNumber() As Integer
    Get
      Dim temp As Object = ViewState("PageNumber")
      If temp Is Nothing Then
        Return 1
      Else
        Return CInt(temp)
      End If
    End Get
    Set(ByVal Value As Integer)
      ViewState("PageNumber") = Value
    End Set
  End Property

  Protected Overrides Sub Render(ByVal output As System.Web.UI.HtmlTextWriter)
    Dim commands As String()
    Dim cmd As String

    commands = New String() {"First", "Previous", "Next", "Last"}

    For Each cmd In commands
      output.AddAttribute("id", Me.ClientID)
      ' GetPostBackEventReference builds the client call that posts back with cmd as the argument
      ' later received by RaisePostBackEvent.
      output.AddAttribute("href", _
       "javascript:" & Page.GetPostBackEventReference(Me, cmd))
      output.RenderBeginTag("a")
      output.Write(cmd)
      output.RenderEndTag()
      output.Write(" ")
      output.Write("&nbsp;")
    Next

  End Sub

  Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent

    Dim currentPage As Integer

    currentPage = Me.PageNumber

    ' Commands match regardless of case, and an unknown argument leaves the page unchanged.
    ' Previous and Next clamp to the range 1 to PageCount, so on page 100 of 100 "next" gives
    ' Min(101, 100) = 100 and no event is raised.
    Select Case eventArgument.ToLower()
      Case "first"
        currentPage = 1
      Case "previous"
        currentPage = Math.Max(currentPage - 1, 1)
      Case "next"
        currentPage = Math.Min(currentPage + 1, Me.PageCount)
      Case "last"
        currentPage = Me.PageCount
      Case Else
        ' do nothing
    End Select

    If Me.PageNumber <> currentPage Then
      Me.PageNumber = currentPage
      Me.OnPageChanged(EventArgs.Empty)
    End If
  End Sub

  Protected Overridable Sub OnPageChanged(ByVal e As EventArgs)
    RaiseEvent PageChanged(Me, e)
  End Sub

End Class
