' Opens CallerForm, or the form named as the first argument; the dialog forms open modally.
Module Program
    Sub Main(ByVal args() As String)
        Dim name As String = "CallerForm"
        If args.Length > 0 Then name = args(0)
        Dim f As Form = Activator.CreateInstance(Type.GetType("WindowsFormsDemo." & name, True))
        If TypeOf f Is DialogBaseForm Then f.ShowDialog() : f.Dispose() Else Application.Run(f)
    End Sub
End Module
