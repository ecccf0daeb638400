' Opens CallerForm, or the form named as the first argument.
Module Program
    Sub Main(ByVal args() As String)
        Dim name As String = "CallerForm"
        If args.Length > 0 Then name = args(0)
        Application.Run(Activator.CreateInstance(Type.GetType("WindowsFormsDemo." & name, True)))
    End Sub
End Module
