Imports System.Reflection

''' <summary>
''' The program's own product, description, copyright and version, read from its assembly
''' attributes for the About box.
''' </summary>
Public Class AssemblyInfo

    Private ReadOnly myAssembly As Assembly = GetType(AssemblyInfo).Assembly

    Public ReadOnly Property Product As String
        Get
            Return myAssembly.GetCustomAttribute(Of AssemblyProductAttribute)().Product
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return myAssembly.GetCustomAttribute(Of AssemblyDescriptionAttribute)().Description
        End Get
    End Property

    Public ReadOnly Property Copyright As String
        Get
            Return myAssembly.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright
        End Get
    End Property

    Public ReadOnly Property Version As String
        Get
            Return myAssembly.GetName().Version.ToString
        End Get
    End Property

End Class
