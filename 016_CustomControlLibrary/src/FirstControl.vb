' Renders a plain HTML button whose caption is the Text property, written straight into the output
' by Render.
Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Web.UI

<
ToolboxDataAttribute("<{0}:FirstControl runat=server></{0}:FirstControl>"), DefaultProperty("Text")> _
Public Class FirstControl
  Inherits System.Web.UI.WebControls.WebControl
  ''' <summary>
  ''' Held in a plain field, not view state, so Text resets on each request unless it is set again.
  ''' </summary>
  Dim _text As String

  <
  DefaultValue(""), Bindable(True), Category("Appearance")> _
  Property Text() As String
    Get
      Return _text
    End Get

    Set(ByVal Value As String)
      _text = Value
    End Set
  End Property

  Protected Overrides Sub Render(ByVal output As HtmlTextWriter)
    output.Write("<input type=""button"" Value=""" & Text & """>")
  End Sub

End Class
