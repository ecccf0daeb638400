''' <summary>
''' Web form that places several controls from CustomControlLibrary on a page and copies two of
''' their event results into labels. When the navigation ribbon raises PageChanged, its current
''' PageNumber is shown in lblPageNumber. When the combo box raises SelectedIndexChanged, its
''' SelectedIndex is shown in lblSelIndex.
''' </summary>
Public Class WebForm1
    Inherits System.Web.UI.Page

#Region " Web Form Designer Generated Code "

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Protected WithEvents lblPageNumber As System.Web.UI.WebControls.Label
    Protected WithEvents NavigateRibbon1 As CustomControlLibrary.NavigateRibbon
    Protected WithEvents Multiplier1 As CustomControlLibrary.Multiplier
    Protected WithEvents MultiplierEx1 As CustomControlLibrary.MultiplierEx
    Protected WithEvents ComboBoxEx1 As CustomControlLibrary.ComboBoxEx
    Protected WithEvents TableControl1 As CustomControlLibrary.TableControl
    Protected WithEvents lblSelIndex As System.Web.UI.WebControls.Label
    Protected WithEvents FirstControl1 As CustomControlLibrary.FirstControl

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' The label text is rebuilt from PageNumber on each PageChanged, so a PageNumber of 3 shows
    ''' "Page # is 3".
    ''' </summary>
    Private Sub NavigateRibbon1_PageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NavigateRibbon1.PageChanged
        lblPageNumber.Text = "Page # is " + NavigateRibbon1.PageNumber.ToString
    End Sub

    ''' <summary>
    ''' Likewise, a SelectedIndex of 2 shows "SelectedIndex is 2".
    ''' </summary>
    Private Sub ComboBoxEx1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEx1.SelectedIndexChanged
        lblSelIndex.Text = "SelectedIndex is " + ComboBoxEx1.SelectedIndex.ToString
    End Sub
End Class
