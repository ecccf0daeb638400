''' <summary>
''' Opens AddressForm, or the form named as the first argument (AddressForm, CountdownForm,
''' ExtenderForm).
''' </summary>
Module Start

    Sub Main(ByVal args() As String)
        Dim name As String = If(args.Length > 0, args(0), "AddressForm")
        Application.Run(CType(Activator.CreateInstance(Type.GetType("CustomControlsTest." & name, True)), Form))
    End Sub

End Module
