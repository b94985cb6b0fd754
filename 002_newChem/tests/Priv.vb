Imports System.Reflection
''' <summary>
''' Reaches the private members of the client's forms, which the tests drive as the program does.
''' </summary>
Public Module Priv
    ''' <summary>
    ''' One flag set reaches instance and static, public and non-public members declared on the
    ''' runtime type.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function CallPriv(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Try
            ' For a Type target the static method is invoked with no instance. The name must match
            ' exactly one method. The method's own exception is rethrown in place of the
            ' reflection wrapper.
            Return t.GetMethod(name, Flags).Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Function GetPriv(ByVal target As Object, ByVal name As String) As Object
        ' Only fields are reached; if no field has that name, GetField returns Nothing and the
        ' call fails.
        Return target.GetType().GetField(name, Flags).GetValue(target)
    End Function

    Public Sub SetPriv(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, Flags).SetValue(target, value)
    End Sub
End Module
