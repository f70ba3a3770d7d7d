Imports System.IO
Imports System.Reflection

''' <summary>
''' Loads the provider assembly that ProviderInfo names and creates its provider class.
''' </summary>
Public Class ProviderAssemblyLoader

    ''' <summary>
    ''' A relative assembly path is resolved against the program's folder. The class is looked up
    ''' as "AssemblyName.ProviderClass" and gets the connection text of the settings.
    ''' </summary>
    Public Function Load(ByVal info As ProviderInfo) As IServiceProvider
        Dim assemblyPath = info.ProviderAssembly
        If Not Path.IsPathRooted(assemblyPath) Then
            assemblyPath = Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), assemblyPath)
        End If

        Dim asm = Assembly.LoadFrom(assemblyPath)
        Dim typeName = asm.GetName().Name & "." & info.ProviderClass
        Dim provider = DirectCast(asm.CreateInstance(typeName), IServiceProvider)
        If provider Is Nothing Then
            Throw New TypeLoadException(String.Format("The provider class {0} was not found in {1}", typeName, assemblyPath))
        End If

        provider.SetConnectionString(info.ProviderConnectionString)
        Return provider
    End Function

End Class
