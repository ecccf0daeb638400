''' <summary>
''' Gives every control a UserRole property (roles separated by ";"). A control with roles is
''' visible only while CurrentUserRole is one of them; a control without roles is left alone.
''' </summary>
<ProvideProperty("UserRole", GetType(Control))> _
Public Class UserPropExtender
    Inherits System.ComponentModel.Component
    Implements IExtenderProvider

    Private m_Roles As New Hashtable
    Private m_CurrentUserRole As String = ""

    Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
        Return TypeOf extendee Is Control
    End Function

    Public Function GetUserRole(ByVal ctrl As Control) As String
        Return CStr(m_Roles(ctrl))
    End Function

    Public Sub SetUserRole(ByVal ctrl As Control, ByVal value As String)
        m_Roles(ctrl) = value
        ShowControl(ctrl)
    End Sub

    Public Property CurrentUserRole() As String
        Get
            Return m_CurrentUserRole
        End Get
        Set(ByVal value As String)
            m_CurrentUserRole = value
            For Each ctrl As Control In m_Roles.Keys
                ShowControl(ctrl)
            Next
        End Set
    End Property

    ' A Nothing role list compares equal to "", so it leaves the control alone too.
    Private Sub ShowControl(ByVal ctrl As Control)
        Dim roles As String = CStr(m_Roles(ctrl))
        If roles <> "" Then
            ctrl.Visible = Array.IndexOf(roles.Split(";"c), m_CurrentUserRole) >= 0
        End If
    End Sub

End Class
