' Renders a bordered HTML table of Rows by Columns cells, each labelled with its one-based row and
' column number, and exposes further appearance properties for the designer. CellStyle is a small
' holder of a foreground and background colour, and TableControl keeps one instance of it.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls


<
ToolboxDataAttribute("<{0}:TableControl runat=server></{0}:TableControl>")> _
Public Class TableControl
  Inherits WebControl

  Private m_CellBorderStyle As BorderStyle
  Private m_Rows As Integer = 3
  Private m_Columns As Integer = 4
  Private m_ImageUrl As String
  ''' <summary>
  ''' Starts as the FontInfo returned by the inherited Font property, so it refers to the control's
  ''' own font settings until CellFont is assigned.
  ''' </summary>
  Private m_CellFont As FontInfo = Font
  Private m_CellStyle As New CellStyle


  <
  Description("The border style of table cells")> _
  Public Property CellBorderStyle() As BorderStyle
    Get
      Return m_CellBorderStyle
    End Get
    Set(ByVal Value As BorderStyle)
      m_CellBorderStyle = Value
    End Set
  End Property

  <
  Category("Appearance"), _
  DefaultValue(3), _
  Bindable(True), _
  Description("The number of rows")> _
    Property Rows() As Integer
    Get
      Return m_Rows
    End Get
    Set(ByVal Value As Integer)
      ' Zero or negative values are ignored, so Rows stays at least 1 and the render loop writes
      ' at least one row.
      If Value > 0 Then
        m_Rows = Value
      End If
    End Set
  End Property

  <
  Category("Appearance"), _
  DefaultValue(4), _
  Bindable(True), _
  Description("The number of columns")> _
    Property Columns() As Integer
    Get
      Return m_Columns
    End Get
    Set(ByVal Value As Integer)
      If Value > 0 Then
        m_Columns = Value
      End If
    End Set
  End Property


  Protected Overrides Sub Render(ByVal output As HtmlTextWriter)
    output.AddAttribute("border", "1")
    output.RenderBeginTag("table")
    output.WriteLine()
    With output
      ' Indent changes only affect the layout of the emitted markup; each nested level is indented
      ' one step further and restored afterwards.
      .Indent += 1
      Dim row, col As Integer
      For row = 1 To Rows
        output.RenderBeginTag("tr")
        output.WriteLine()
        .Indent += 1
        For col = 1 To Columns
          output.RenderBeginTag("td")
          ' Cell text is "row,col"; with the default 3 rows and 4 columns this writes 12 cells,
          ' from "1,1" to "3,4".
          output.Write(row.ToString & "," & col.ToString)
          output.RenderEndTag()
          output.WriteLine()
        Next
        .Indent -= 1
        output.RenderEndTag()
        output.WriteLine()
      Next
      .Indent -= 1
    End With
    output.RenderEndTag()
  End Sub


  <
  Editor("System.Web.UI.Design.ImageUrlEditor, System.Design, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))> _
  Public Property ImageUrl() As String
    Get
      Return m_ImageUrl
    End Get
    Set(ByVal Value As String)
      m_ImageUrl = Value
    End Set
  End Property


  Public Property CellFont() As FontInfo
    Get
      Return m_CellFont
    End Get
    Set(ByVal Value As FontInfo)
      m_CellFont = Value
    End Set
  End Property


  <
  Browsable(False)> _
  Public Overrides Property BackColor() As Color
    Get
      ' Always reports white and discards assigned values; Browsable(False) also hides it from the
      ' property grid.
      Return Color.White
    End Get
    Set(ByVal Value As Color)
    End Set
  End Property

  Public Property CellStyle() As CellStyle
    Get
      Return m_CellStyle
    End Get
    Set(ByVal Value As CellStyle)
      m_CellStyle = Value
    End Set
  End Property
End Class



''' <summary>
''' Plain holder for two colours, with no view state or rendering of its own.
''' </summary>
Public Class CellStyle
  Private m_ForeColor As Color
  Private m_BackColor As Color

  Public Property ForeColor() As Color
    Get
      Return m_ForeColor
    End Get
    Set(ByVal Value As Color)
      m_ForeColor = Value
    End Set
  End Property

  Public Property BackColor() As Color
    Get
      Return m_BackColor
    End Get
    Set(ByVal Value As Color)
      m_BackColor = Value
    End Set
  End Property

End Class
