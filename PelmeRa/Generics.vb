' Creates empty serializable types by name in one collectible dynamic assembly and module shared
' by the process, and closes generic types over given arguments.
Imports System.Reflection
Imports System.Reflection.Emit

Public Class Generics
    Private Shared myAssemblyName As New AssemblyName("_Assembly")
    Private Shared myAssemblyBuilder As AssemblyBuilder = AssemblyBuilder.DefineDynamicAssembly(myAssemblyName, AssemblyBuilderAccess.RunAndCollect)
    Private Shared myModuleBuilder As ModuleBuilder = myAssemblyBuilder.DefineDynamicModule("_Module")

    Public Shared Sub _create_type(typename As String)
        myModuleBuilder.DefineType(typename, TypeAttributes.Serializable).CreateType()
    End Sub

    ''' <summary>
    ''' Gets the named type, defining it only on first request so a repeated name never reaches
    ''' DefineType's duplicate-name error.
    ''' </summary>
    Public Shared Function _retrieve_type(typename As String) As Type
        Dim result As Type = myModuleBuilder.GetType(typename)
        If result Is Nothing Then
            _create_type(typename)
            result = myModuleBuilder.GetType(typename)
        End If
        Return result
    End Function

    Public Shared Function _make_generic(open_type As Type, type_parameters() As Type) As Object
        Return open_type.MakeGenericType(type_parameters)
    End Function
End Class
