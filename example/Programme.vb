''' <summary>
''' Exemple d'hôte : ouvre la configuration du plugin sur le fichier donné en argument et, après OK,
''' y écrit la nouvelle configuration.
''' </summary>
Module Programme

    Sub Main(ByVal p_arguments As String())
        Dim l_fichier As String = p_arguments(0)
        Dim l_config As String = If(IO.File.Exists(l_fichier), IO.File.ReadAllText(l_fichier), "")

        Dim l_oForm As IDirectPlanningPluginForm = New Plugin_DP_Jalrimex_01.frmConfigPlugin_Jalrimex01
        l_oForm.Configurer(l_config)
        If l_oForm.Afficher() = DialogResult.OK Then
            IO.File.WriteAllText(l_fichier, l_oForm.Configuration)
            Console.WriteLine(l_oForm.Configuration)
        End If
        l_oForm.Supprimer()
    End Sub

End Module
