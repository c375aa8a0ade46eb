' Reads a product code and a licensed-module mask the way a classroom client does.
Module Program

    Function Main(args As String()) As Integer
        Dim code, mask As Integer
        If args.Length <> 2 OrElse Not Integer.TryParse(args(0), code) OrElse Not Integer.TryParse(args(1), mask) Then
            Console.Error.WriteLine("usage: dotnet run --project example -- <product code> <module mask>")
            Return 1
        End If
        If Not [Enum].IsDefined(GetType(Enums.ProductID), code) Then
            Console.Error.WriteLine("{0} is no product code", code)
            Return 1
        End If

        Dim product = CType(code, Enums.ProductID)
        Console.WriteLine("product: {0}", product)
        ' A mask is read with the enum of its own product: the two module enums do not share bits.
        If product = Enums.ProductID.DSLL OrElse product = Enums.ProductID.DSLLStudent Then
            Console.WriteLine("modules: {0}", CType(mask, Enums.ModuleTypesDSLL))
        Else
            Console.WriteLine("modules: {0}", CType(mask, Enums.ModuleTypes))
        End If
        Console.WriteLine("player lock, regular activity: {0}", Enums.GetPlayerLockRegularActivity())
        Console.WriteLine("player lock, free recording: {0}", Enums.GetPlayerLockFreeRecord())
        Return 0
    End Function

End Module
