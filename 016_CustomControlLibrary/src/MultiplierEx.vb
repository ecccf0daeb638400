' Multiplier that can compute the product in the browser instead of posting back. The btnEval
' field resolves to the nested Button class rather than the WebControls Button, and that class
' decides on each request whether client script can run. If it can, the button registers a
' MultiplierExecute script block in OnPreRender and renders a plain input whose onClick passes the
' three text boxes' client IDs to that function. Otherwise it renders as an ordinary button, and
' the click posts back to btnEval_Click as in the server-only multiplier.
Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

<ToolboxDataAttribute("<{0}:MultiplierEx runat=server></{0}:MultiplierEx>")> _
Public Class MultiplierEx
  Inherits WebControl
  Implements INamingContainer

  Public Sub New()
    Me.Width = Unit.Pixel(200)
  End Sub

  Public Property EnableClientScript() As Boolean
    Get
      ' Defaults to True when nothing has been stored in view state.
      Dim temp As Object = ViewState("EnableClientScript")
      If temp Is Nothing Then
        EnableClientScript = True
      Else
        EnableClientScript = CBool(temp)
      End If
    End Get
    Set(ByVal Value As Boolean)
      ViewState("EnableClientScript") = Value
    End Set
  End Property

  Private WithEvents btnEval As Button

  Private txtFirst, txtSecond, txtResult As TextBox

  Protected Overrides Sub CreateChildControls()
    Dim separator As Label

    Me.txtFirst = New TextBox()
    Me.txtSecond = New TextBox()
    Me.btnEval = New Button()
    Me.txtResult = New TextBox()
    separator = New Label()

    separator.Text = " * "
    btnEval.Text = " = "
    txtResult.ReadOnly = True

    ' Each text box gets an explicit ID before it is added; the nested Button later reads their
    ' ClientIDs to name them in the client script call.
    txtFirst.ID = txtFirst.ClientID
    txtSecond.ID = txtSecond.ClientID
    txtResult.ID = txtResult.ClientID

    AdjustControlWidth()

    Me.Controls.Add(txtFirst)
    Me.Controls.Add(separator)
    Me.Controls.Add(txtSecond)
    Me.Controls.Add(btnEval)
    Me.Controls.Add(txtResult)
  End Sub

  <
  Browsable(False)> _
  Public Overloads Property Result() As Double
    Get
      Me.EnsureChildControls()
      Try
        Result = CDbl(Me.txtResult.Text)
      Catch
        Result = 0
      End Try
    End Get
    Set(ByVal Value As Double)
      Me.EnsureChildControls()
      Me.txtResult.Text = Value.ToString
    End Set
  End Property


  Protected Overrides Sub Render(ByVal output As System.Web.UI.HtmlTextWriter)
    Me.EnsureChildControls()
    Me.AdjustControlWidth()
    Me.RenderChildren(output)
  End Sub

  Private Sub AdjustControlWidth()
    Dim singletWidth As Unit

    singletWidth = Unit.Pixel(CInt(Me.Width.Value - 50.0) \ 3)
    txtFirst.Width = singletWidth
    txtSecond.Width = singletWidth
    txtResult.Width = singletWidth
  End Sub

  Private Sub btnEval_Click( _
   ByVal sender As Object, _
   ByVal e As System.EventArgs) _
      Handles btnEval.Click

    Dim op1, op2 As Double
    Me.EnsureChildControls()
    Try
      op1 = CDbl(Me.txtFirst.Text)
      op2 = CDbl(Me.txtSecond.Text)
      Me.txtResult.Text = (op1 * op2).ToString
    Catch
      Me.txtResult.Text = "# ERR #"
    End Try
  End Sub

  Friend Class Button
    Inherits System.Web.UI.WebControls.Button

    Protected Overrides Sub Render(ByVal writer As System.Web.UI.HtmlTextWriter)
      If Not IsClientScriptEnabled() Then
        MyBase.Render(writer)
        Return
      End If

      Dim parentControl As MultiplierEx

      parentControl = CType(Me.Parent, MultiplierEx)

      Dim script As String
      ' The IDs are inserted unquoted, so the script receives them as identifiers rather than
      ' strings and reads their value properties directly.
      script = String.Format( _
       "javascript:MultiplierExecute({0},{1},{2});", _
       parentControl.txtFirst.ClientID, _
       parentControl.txtSecond.ClientID, _
       parentControl.txtResult.ClientID)

      ' An input of type button does not submit the form, so in this mode no postback occurs,
      ' btnEval_Click does not run and the product exists only in the browser.
      writer.AddAttribute("type", "button")
      writer.AddAttribute("name", Me.ClientID)
      writer.AddAttribute("value", Me.Text)
      writer.AddAttribute("onClick", script)
      writer.RenderBeginTag("input")
      writer.RenderEndTag()
    End Sub

    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
      Dim script As String

      If Not IsClientScriptEnabled() Then Return

      script &= "<script language=""javascript""><!--{0}" & vbCrLf
      script &= "function MultiplierExecute(txt1, txt2, txt3) {" & vbCrLf
      script &= "   var op1 = parseFloat( txt1.value );" & vbCrLf
      script &= "   var op2 = parseFloat( txt2.value );" & vbCrLf
      script &= "   txt3.value = (op1 * op2).toString(); " & vbCrLf
      script &= "   }" & vbCrLf
      script &= "--></script>" & vbCrLf

      ' Registering under a fixed key means a page with several MultiplierEx controls emits the
      ' function only once.
      Page.RegisterClientScriptBlock("MultiplierExecute", script)
    End Sub

    Private Function IsClientScriptEnabled() As Boolean
      ' Client script is used only when the browser reports W3C DOM level 1 or later, reports
      ' ECMAScript 1.2 or later (1.1 compares below 1.2 and gives False), and the parent has
      ' EnableClientScript on. Any exception, such as a parent of another type, also returns False
      ' and falls back to the server path.
      Try
        Dim parentControl As MultiplierEx

        If Page.Request.Browser.W3CDomVersion.Major < 1 Then Return False
        If Page.Request.Browser.EcmaScriptVersion.CompareTo(New Version(1, 2)) < 0 Then Return False

        parentControl = CType(Me.Parent, MultiplierEx)
        Return parentControl.EnableClientScript
      Catch
        Return False
      End Try
    End Function
  End Class
End Class
