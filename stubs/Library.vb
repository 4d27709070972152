' Stand-in for J2Serializer, the maker's XML serialiser (through the framework's XmlSerializer),
' and for NORVORA, the maker's extension methods on assemblies.
Imports System.IO
Imports System.Reflection
Imports System.Xml.Serialization

Namespace J2Serializer
    Public Class J2XMLSerializer
        Public Shared Function Serialize(obj As Object) As String
            Using oWriter As New StringWriter
                Call New XmlSerializer(obj.GetType).Serialize(oWriter, obj)
                Return oWriter.ToString
            End Using
        End Function

        Public Shared Function Deserialize(Of T)(xml As String) As T
            Using oReader As New StringReader(xml)
                Return New XmlSerializer(GetType(T)).Deserialize(oReader)
            End Using
        End Function
    End Class
End Namespace

Namespace NORVORA
    Public Module modAssemblyExtensions
        <Runtime.CompilerServices.Extension>
        Public Function LastWriteTime(oAssembly As Assembly) As Date
            Return File.GetLastWriteTime(oAssembly.Location)
        End Function

        <Runtime.CompilerServices.Extension>
        Public Function AssemblyVersion(oAssembly As Assembly) As Version
            Return oAssembly.GetName.Version
        End Function
    End Module
End Namespace
