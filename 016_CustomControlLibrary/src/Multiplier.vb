' Composite control that multiplies two numbers on the server, using two input boxes, a " * "
' label, an " = " button and a read-only result box. CreateChildControls builds the children.
' Render and the Result property call EnsureChildControls first, so the children exist before they
' are used. The button's click postback runs btnEval_Click, which writes the product or an error
' marker into the result box.
Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

<
ToolboxDataAttribute("<{0}:Multiplier runat=server></{0}:Multiplier>")> _
Public Class Multiplier
  Inherits WebControl
  Implements INamingContainer

  Public Sub New()
    Me.Width = Unit.Pixel(200)
  End Sub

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
        ' Text that does not convert to a number, such as the error marker, yields 0.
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

    ' Leaves 50 pixels for the label and button and splits the rest three ways; the default 200
    ' pixels gives (200 - 50) \ 3 = 50 pixels per box.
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
End Class
