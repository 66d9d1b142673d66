Imports System.Reflection

' Calls a form's method by name and argument count, whether it is private or inherited.
Public Module FormMethods
    Public Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
        Dim t = target.GetType()
        Do Until t Is Nothing
            Dim m = t.GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly).
                FirstOrDefault(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
            If m IsNot Nothing Then Return m.Invoke(target, args)
            t = t.BaseType
        Loop
        Throw New MissingMethodException(name)
    End Function
End Module
