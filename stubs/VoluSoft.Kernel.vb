' Stand-in: a small working replacement for the members of the maker's kernel library that the
' plug-in calls. The library is served by no registry.
Imports System.Xml.Serialization

Namespace VoluSoft.Kernel

    ''' <summary>
    ''' Network paths. This machine has no Windows shares: the shared folders are read from the
    ''' environment variable PARTAGES (folders separated by ":"), and a share is reached through its
    ''' own folder.
    ''' </summary>
    Public Class ClaFileSystemManager

        Public Function TryConvertToUNC(ByVal p_path As String, ByRef p_path_unc As String) As Boolean
            If p_path.StartsWith("\\") OrElse p_path.StartsWith("//") Then
                p_path_unc = p_path
                Return True
            End If
            If Not IO.Path.IsPathRooted(p_path) Then Return False
            Dim l_complet As String = IO.Path.GetFullPath(p_path).TrimEnd(IO.Path.DirectorySeparatorChar)
            For Each l_partage As String In (Environment.GetEnvironmentVariable("PARTAGES") & "").Split(":"c)
                If l_partage = "" Then Continue For
                l_partage = IO.Path.GetFullPath(l_partage).TrimEnd(IO.Path.DirectorySeparatorChar)
                If l_complet = l_partage OrElse l_complet.StartsWith(l_partage & IO.Path.DirectorySeparatorChar) Then
                    p_path_unc = l_complet
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

    ''' <summary>XML text of an object, through XmlSerializer.</summary>
    Public Class claXmlStream

        Public Function Serialiser(ByVal p_objet As Object) As String
            Using l_ecrivain As New IO.StringWriter
                Call New XmlSerializer(p_objet.GetType).Serialize(l_ecrivain, p_objet)
                Return l_ecrivain.ToString
            End Using
        End Function

        ''' <summary>Fills p_objet from the XML text; throws on empty or malformed text.</summary>
        Public Sub Deserialiser(ByVal p_xml As String, ByVal p_objet As Object)
            Dim l_lu As Object
            Using l_lecteur As New IO.StringReader(p_xml)
                l_lu = New XmlSerializer(p_objet.GetType).Deserialize(l_lecteur)
            End Using
            For Each l_propriete As Reflection.PropertyInfo In p_objet.GetType.GetProperties
                If l_propriete.CanRead AndAlso l_propriete.CanWrite Then
                    l_propriete.SetValue(p_objet, l_propriete.GetValue(l_lu, Nothing), Nothing)
                End If
            Next
        End Sub

    End Class

    Public Class FileTools

        ''' <summary>The text with each character that a Windows file name can't hold replaced by "_".</summary>
        Public Shared Function Convert_String_to_FileName(ByVal p_texte As String) As String
            Dim l_resultat As New Text.StringBuilder
            For Each l_caractere As Char In p_texte
                If Char.IsControl(l_caractere) OrElse "\/:*?""<>|".Contains(l_caractere) Then
                    l_resultat.Append("_"c)
                Else
                    l_resultat.Append(l_caractere)
                End If
            Next
            Return l_resultat.ToString
        End Function

    End Class

End Namespace
