Imports System.Reflection
Imports System.ComponentModel
Imports System.Runtime.Serialization

Public Class VersionConverter
    Inherits SerializationBinder

    ''' <summary>
    ''' Maps stored type names to loadable types: when the recorded assembly differs from the
    ''' running one, "SkinMaker" in its name becomes "EasySkinCreator", and the same substitution is
    ''' applied to the AllObject type name.
    ''' </summary>
    Public Overloads Overrides Function BindToType(ByVal assemblyName _
        As String, ByVal typeName As String) As Type

        Dim exeAssembly As String = Assembly.GetExecutingAssembly.FullName
        Dim ObjectTypeName As String = GetType(AllObject).FullName
        If exeAssembly <> assemblyName Then
            assemblyName = assemblyName.Replace("SkinMaker", "EasySkinCreator")
        End If

        If ObjectTypeName <> typeName Then
            typeName = typeName.Replace("SkinMaker.AllObject", "EasySkinCreator.AllObject")
        End If

        ' For example, "SkinMaker.AllObject" becomes "EasySkinCreator.AllObject" and is joined
        ' with the assembly name as "type,assembly"; Type.GetType returns Nothing when no match
        ' resolves.
        Return Type.GetType(String.Format("{0},{1}", typeName, assemblyName))
    End Function
End Class
