''' <summary>
''' Plugin d'export des tâches planifiées en messages XML numérotés.
''' </summary>
Public Class claPlugin_Jalrimex01

    ''' <summary>Nom court du plugin, affiché dans le titre de la configuration.</summary>
    Public ReadOnly Property Libelle As String = "Jalrimex 01"

    Public ReadOnly Property Description As String = "Exporte les tâches planifiées en messages XML numérotés (interface DPP002) dans le répertoire de sortie."

    ''' <summary>Motif du dernier contrôle en échec, vide après un contrôle réussi.</summary>
    Public Property Message As String = String.Empty

    ''' <summary>
    ''' Controle que le répertoire existe et qu'un fichier peut y être créé puis supprimé.
    ''' </summary>
    Public Function Controler_Repertoire(ByVal p_repertoire As String) As Boolean
        Message = String.Empty
        If Not IO.Directory.Exists(p_repertoire) Then
            Message = "Le répertoire " & p_repertoire & " n'existe pas."
            Return False
        End If
        Try
            Dim l_fichier As String = IO.Path.Combine(p_repertoire, "Test_" & Guid.NewGuid.ToString("N") & ".tmp")
            IO.File.WriteAllText(l_fichier, "")
            IO.File.Delete(l_fichier)
        Catch ex As Exception
            Message = "Impossible d'écrire dans le répertoire " & p_repertoire & " : " & ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Controle que le répertoire de sortie, le préfixe et l'extension des fichiers sont renseignés.
    ''' </summary>
    Public Function Controler_Configuration(ByVal p_config As claXMLConfigPlugin_Jalrimex01) As Boolean
        Message = String.Empty
        If String.IsNullOrWhiteSpace(p_config.Repertoire_Sortie) Then
            Message = "Le répertoire de sortie n'est pas renseigné."
        ElseIf String.IsNullOrWhiteSpace(p_config.Prefixe_Fichier) Then
            Message = "Le préfixe du nom du fichier n'est pas renseigné."
        ElseIf String.IsNullOrWhiteSpace(p_config.Extension_Fichier) Then
            Message = "L'extension du fichier n'est pas renseignée."
        End If
        Return Message = String.Empty
    End Function

End Class
