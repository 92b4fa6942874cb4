' Stand-in: the interface of the host program that loads the plug-in. That host can't be had here.
Namespace Interfaces

    Public Interface IDirectPlanningPluginForm
        Property Configuration() As String
        Sub Configurer(ByVal Config As String)
        Function Afficher() As DialogResult
        Sub Supprimer()
    End Interface

End Namespace
