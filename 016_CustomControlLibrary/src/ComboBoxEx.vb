Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Collections.Specialized

<ToolboxDataAttribute("<{0}:ComboBoxEx runat=server></{0}:ComboBoxEx>")> _
Public Class ComboBoxEx
  Inherits WebControl
  Implements IPostBackDataHandler
  Implements IPostBackEventHandler

  Public Event Click As EventHandler

  'Public Events Selected Index Changed
  Public Event SelectedIndexChanged As EventHandler

  'Begin Declare Variables 
  Private m_ItemList As String = "First,Second,Third"

  'Begin Properties 
  Property ItemList() As String
    Get
      Return m_ItemList
    End Get
    Set(ByVal value As String)
      m_ItemList = value
    End Set
  End Property

  'Properties
  'Declare property ViewState("SelectedIndex") As Integer 
  <DefaultValue(0)> _
  Property SelectedIndex() As Integer
    Get
      Dim temp As Object = ViewState("SelectedIndex")
      If temp Is Nothing Then
        Return 0
      End If
      Return CInt(temp)
    End Get
    Set(ByVal Value As Integer)
      ' Negative values are ignored. There is no upper bound, and an index past the list marks no
      ' option.
      If Value >= 0 Then
        ViewState("SelectedIndex") = Value
      End If
    End Set
  End Property

  'Declare property ViewState("AutoPostBack") As Boolean 
  Property AutoPostBack() As Boolean
    Get
      Dim temp As Object = ViewState("AutoPostBack")
      If temp Is Nothing Then
        Return False
      End If
      Return CBool(temp)
    End Get
    Set(ByVal Value As Boolean)
      ViewState("AutoPostBack") = Value
    End Set
  End Property

  'Render the control by overriding the Render method
  Protected Overrides Sub Render(ByVal output As System.Web.UI.HtmlTextWriter)
    ' Split uses commas only. Spaces stay, and "A,,B" gives three options with the middle one
    ' empty.
    Dim s As String = ItemList

    'Split will create an array based on a delimeter 
    Dim sItems As String() = s.Split(","c)

    'BeginGenerateHTML 
    output.AddAttribute( _
        HtmlTextWriterAttribute.Name, UniqueID)

    ' The name is UniqueID, so the posted value arrives under the postDataKey given to
    ' LoadPostData. Attributes must come before RenderBeginTag, which consumes them.
    AddAttributesToRender(output)

    'If AutoPostBack is true then set the onchange attribute so PostBack occurs 
    If AutoPostBack Then
      ' With AutoPostBack, a change posts back at once and also raises Click through
      ' RaisePostBackEvent, after SelectedIndexChanged.
      output.AddAttribute("onchange", Page.GetPostBackEventReference(Me))
      output.AddAttribute("language", "javascript")
    End If

    output.RenderBeginTag("select")

    'Loop through the array and create a list 
    Dim i As Integer
    For i = 0 To sItems.Length - 1
      ' Option values are indices, not item text, so the posted value is the index that
      ' LoadPostData reads back.
      output.AddAttribute(HtmlTextWriterAttribute.Value, i.ToString())

      ' Index 0 gets no selected attribute, because a browser shows the first option when none is
      ' marked.
      If i > 0 Then
        If i = Me.SelectedIndex Then
          output.AddAttribute(HtmlTextWriterAttribute.Selected, "selected")
        End If
      End If

      output.RenderBeginTag(HtmlTextWriterTag.Option)
      output.Write(sItems(i))
      output.RenderEndTag()
    Next i

    output.RenderEndTag() 'select
  End Sub

  'Method LoadPostData (Called when data is posted back from the client) 
  Public Function LoadPostData( _
    ByVal postDataKey As String, _
    ByVal postCollection As NameValueCollection) _
   As Boolean Implements IPostBackDataHandler.LoadPostData

    Dim intSelectedIndex As Integer = CInt(postCollection(postDataKey))

    If Not Me.SelectedIndex = intSelectedIndex Then
      Me.SelectedIndex = intSelectedIndex
      ' Returning True makes the page call RaisePostDataChangedEvent, which raises
      ' SelectedIndexChanged. Non-numeric posted text throws in CInt.
      Return True
    End If

    Return False
  End Function

  Public Sub RaisePostDataChangedEvent() Implements _
   IPostBackDataHandler.RaisePostDataChangedEvent
    OnSelectedIndexChanged(EventArgs.Empty)
  End Sub

  Protected Overridable Sub OnSelectedIndexChanged(ByVal e As EventArgs)
    'Raise the event 
    RaiseEvent SelectedIndexChanged(Me, e)
  End Sub

  Public Sub RaisePostBackEvent(ByVal eventArgument As String) Implements _
   System.Web.UI.IPostBackEventHandler.RaisePostBackEvent
    OnClick(EventArgs.Empty)
  End Sub

  Protected Overridable Sub OnClick(ByVal e As EventArgs)
    'Raise the event 
    RaiseEvent Click(Me, e)
  End Sub

End Class
