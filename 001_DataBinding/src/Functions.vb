Option Explicit On 

Imports System.Web.UI
Imports System.Web.UI.WebControls


' Utility functions that may be shared across classes
Module Functions
    ' anything in a webform such as ListBox or DropDownList
    ' is derived from ListControl, which provides a consistent
    ' interface for selecting what to display
    Function GetIndexFromValue(ByVal lst As ListControl, _
               ByVal value As String) As Integer
        ' Returns the index of the first item whose Value matches exactly, case included, or -1
        ' when none does or the list is empty.
        Dim i As Integer
        For i = 0 To lst.Items.Count - 1
            If lst.Items(i).Value = value Then
                Return i
            End If
        Next i
        Return -1
    End Function

    Sub SelectItemFromValue(ByVal lst As ListControl, _
                ByVal value As String)
        ' Selects the first matching item; when nothing matches, the current selection is left as
        ' it was.
        Dim i As Integer
        For i = 0 To lst.Items.Count - 1 Step 1
            If lst.Items(i).Value = value Then
                lst.SelectedIndex = i
                Exit Sub
            End If
        Next i
    End Sub

    ' given top level control, recurse through collection to
    ' find control with the specified id
    Function FindControlRecursive(ByVal ctrl As Control, _
               ByVal id As String) As Control
        ' Depth first: a control is checked before its children, and the first match found is
        ' returned.
        Dim child As Control

        ' look for matching id at this level
        If ctrl.ID = id Then
            Return ctrl
        Else
            ' recurse for each sub control
            For Each child In ctrl.Controls
                Dim recurseControl As Control = FindControlRecursive(child, id)
                If Not recurseControl Is Nothing Then
                    Return recurseControl
                End If
            Next child
        End If

        ' not found, return nothing
        Return Nothing

    End Function

End Module
