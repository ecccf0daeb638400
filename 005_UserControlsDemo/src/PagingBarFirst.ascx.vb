Imports System.Web.UI.WebControls

''' <summary>
''' Declares the same four buttons and literal as PagingBar, but has no click handlers, so its
''' buttons change nothing.
''' </summary>
Public MustInherit Class PagingBarFirst
    Inherits System.Web.UI.UserControl

    Protected WithEvents litNumber As Literal
    Protected WithEvents btnLast As Button
    Protected WithEvents btnFirst As Button
    Protected WithEvents btnNext As Button
    Protected WithEvents btnPrevious As Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub
End Class
