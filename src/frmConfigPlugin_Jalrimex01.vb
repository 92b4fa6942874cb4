' Edits a plugin configuration that travels as a serialized XML string through the Configuration
' property. Configurer stores the incoming string, creates the file-system helper and deserializes
' the string into the controls. OK validates the output directory first, then the other fields,
' rebuilds a fresh configuration object and serializes it back into Configuration. The counter,
' interface code and last-processing date are not editable here, so they are carried over from the
' loaded object. Configurer must therefore run before Afficher.
Imports System.Windows.Forms
Imports Interfaces
Imports VoluSoft.Kernel

Public Class frmConfigPlugin_Jalrimex01
    Implements IDirectPlanningPluginForm

    ''' <summary>Propriété permettant de définir la configuration actuelle du plugin.</summary>
    ''' <value>Chaine de caractère.</value>
    ''' <returns>Retourne le configuration du plugin.</returns>
    Public Property Configuration() As String Implements IDirectPlanningPluginForm.Configuration

    ''' <summary>
    ''' Supplies the caption suffix, the description and both validation routines; after a failed
    ''' check, its Message property holds the reason shown to the user.
    ''' </summary>
    Private _oPlugin As New claPlugin_Jalrimex01
    ''' <summary>
    ''' Settings as loaded; also the source of the values the form does not let the user change.
    ''' </summary>
    Private _oXML_Origine As claXMLConfigPlugin_Jalrimex01
    ''' <summary>
    ''' Rebuilt from the controls on every field check and serialized only when OK succeeds.
    ''' </summary>
    Private _oXML_Modifie As claXMLConfigPlugin_Jalrimex01
    ''' <summary>
    ''' Converts the chosen directory to UNC form; it is only created in Configurer, so directory
    ''' validation needs Configurer to have run first.
    ''' </summary>
    Private _FSManager As ClaFileSystemManager

#Region "Gestion du formulaire"

    Public Sub Configurer(ByVal Config As String) Implements IDirectPlanningPluginForm.Configurer
        Configuration = Config
        ' Appends to the current caption, so calling Configurer twice on the same form appends the
        ' label twice.
        Me.Text = Me.Text & " : " & _oPlugin.Libelle
        lbl_Description.Text = _oPlugin.Description

        ' Recupère les informations d'accès au répertoire contenant les données.
        _FSManager = New ClaFileSystemManager

        ' -- Formulaire de saisie --
        ' - Initialisation
        Formulaire_Saisie_Initialiser()

        ' - Chargement du formulaire de saisie
        Formulaire_Saisie_Charger()

    End Sub

    ''' <summary>
    ''' Shows the form modally; the result comes from the OK and Cancel handlers, which set
    ''' DialogResult before closing.
    ''' </summary>
    Public Function Afficher() As System.Windows.Forms.DialogResult Implements IDirectPlanningPluginForm.Afficher
        Return ShowDialog()
    End Function

    Public Sub Supprimer() Implements IDirectPlanningPluginForm.Supprimer
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Initialisation du formulaire de saisie de la tache
    ''' </summary>
    Private Sub Formulaire_Saisie_Initialiser()
    End Sub

    ''' <summary>
    ''' Chargement du formulaire de saisie
    ''' </summary>
    Private Sub Formulaire_Saisie_Charger()

        Dim oStream As claXmlStream = New claXmlStream

        _oXML_Origine = New claXMLConfigPlugin_Jalrimex01

        ' If the string cannot be deserialized, whatever state the object was left in is discarded
        ' and a default object is used, so the form still opens.
        Try
            oStream.Deserialiser(Configuration, _oXML_Origine)
        Catch
            _oXML_Origine = New claXMLConfigPlugin_Jalrimex01
        End Try

        ' Chargement des informations existantes de la configuration
        txt_Repertoire.BoxText = _oXML_Origine.Repertoire_Sortie
        txt_Prefixe.BoxText = _oXML_Origine.Prefixe_Fichier
        txt_Extension.BoxText = _oXML_Origine.Extension_Fichier
        dat_FiltreDateDu.BoxDate = _oXML_Origine.Date_Debut

        ' The counter and last-processing date are shown but never read back; saving copies them
        ' from the loaded object instead.
        txt_Compteur.Value = _oXML_Origine.Compteur
        dat_DernierTraitement.BoxDate = _oXML_Origine.Date_Dernier_Traitement
    End Sub

    ''' <summary>
    ''' Enregistrement des informations du formulaire de saisie
    ''' </summary>
    ''' <returns>Retourne True en cas de validation du formulaire, False en cas d'échec du controle de saisie</returns>
    Private Function Formulaire_Saisie_Enregistrer() As Boolean
        Dim oStream As claXmlStream = New claXmlStream

        ' Contrôle de validité des informations de saisie
        If Not Formulaire_Controler_Repertoire(True) Then
            Return False
        End If
        If Not Formulaire_Controler_Saisie() Then
            Return False
        End If

        ' Reached only after Formulaire_Controler_Saisie has rebuilt the modified object, so this
        ' serializes what was just validated.
        Configuration = oStream.Serialiser(_oXML_Modifie)

        Return True

    End Function

    ''' <summary>
    ''' Controle les informations du formulaire de saisie
    ''' </summary>
    ''' <returns>Retourne True si les informations saisies sont correctes</returns>
    Private Function Formulaire_Controler_Saisie() As Boolean

        ' Cleaned values are written back into the boxes, so the user sees and saves the same
        ' file-name-safe text.
        txt_Prefixe.BoxText = VoluSoft.Kernel.FileTools.Convert_String_to_FileName(txt_Prefixe.BoxText.Trim)
        txt_Extension.BoxText = VoluSoft.Kernel.FileTools.Convert_String_to_FileName(txt_Extension.BoxText.Trim)

        ' Récupération de la structure XML de la configuration du plugin
        _oXML_Modifie = New claXMLConfigPlugin_Jalrimex01
        _oXML_Modifie.Repertoire_Sortie = txt_Repertoire.BoxText
        _oXML_Modifie.Prefixe_Fichier = txt_Prefixe.BoxText
        _oXML_Modifie.Extension_Fichier = txt_Extension.BoxText
        _oXML_Modifie.Date_Debut = dat_FiltreDateDu.BoxDate
        ' These three values are not in the form; copying them keeps them unchanged across an
        ' edit.
        _oXML_Modifie.Compteur = _oXML_Origine.Compteur
        _oXML_Modifie.Code_Interface = _oXML_Origine.Code_Interface
        _oXML_Modifie.Date_Dernier_Traitement = _oXML_Origine.Date_Dernier_Traitement

        ' Controle de la configuration
        If _oPlugin.Controler_Configuration(_oXML_Modifie) = False Then
            If String.IsNullOrWhiteSpace(_oPlugin.Message) Then
                MessageBox.Show(Me, "Echec du controle de saisie", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(Me, _oPlugin.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Controle le répertoire choisi dans le formulaire de saisie
    ''' </summary>
    ''' <returns>Retourne True en cas de validation</returns>
    Private Function Formulaire_Controler_Repertoire(ByVal p_muet As Boolean) As Boolean


        Dim l_path_unc As String = ""
        Dim l_message As String = String.Empty
        Dim l_result As Boolean = True


        ' An empty or whitespace-only path fails here and skips the UNC conversion.
        If String.IsNullOrWhiteSpace(txt_Repertoire.BoxText) Then
            l_message = "Le répertoire n'est pas renseigné.  Veuillez choisir un chemin valide."
            l_result = False
        End If

        If l_result Then
            ' When conversion fails, an existing local folder is reported as not shared; any other
            ' path is reported as not a valid UNC path.
            If _FSManager.TryConvertToUNC(txt_Repertoire.BoxText, l_path_unc) = False Then
                If My.Computer.FileSystem.DirectoryExists(txt_Repertoire.BoxText) Then
                    l_message = "Ce répertoire n'est pas partagé."
                Else
                    l_message = "Ce répertoire n'est pas un chemin UNC valide."
                End If
                l_result = False
            End If
        End If

        If l_result Then
            ' The box takes the UNC form before the plugin check, so both the check and a later
            ' save use the converted path.
            txt_Repertoire.BoxText = l_path_unc
            If _oPlugin.Controler_Repertoire(txt_Repertoire.BoxText) = False Then
                l_message = _oPlugin.Message
                l_result = False
            End If
        End If

        If l_result = True Then
            ' The silent flag suppresses only the success message; errors are shown in both modes.
            If Not p_muet Then
                MessageBox.Show(Me, "Test réussi. Vous avez l'autorisation d'écrire dans ce répertoire.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return True
        Else
            If String.IsNullOrWhiteSpace(l_message) Then
                MessageBox.Show(Me, "Echec du controle de saisie", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(Me, l_message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End If

    End Function

#End Region

#Region "Evènements"

    Private Sub txt_Repertoire_LeftButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Repertoire.LeftButtonClick

        ' The path is quoted so folders with spaces open correctly; Explorer is started without
        ' waiting for it.
        If IO.Directory.Exists(txt_Repertoire.BoxText) Then
            Shell("explorer """ & txt_Repertoire.BoxText & """", AppWinStyle.NormalFocus, False)
        Else
            MessageBox.Show(Me, "Le répertoire n'existe pas", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    Private Sub txt_Repertoire_RightButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Repertoire.RightButtonClick

        Dim l_oFolderBD As New FolderBrowserDialog()

        ' Opens the browser at the current path.
        l_oFolderBD.SelectedPath = txt_Repertoire.BoxText
        l_oFolderBD.Description = "Choisissez le répertoire de sortie des fichiers"

        If l_oFolderBD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txt_Repertoire.BoxText = l_oFolderBD.SelectedPath
            ' Réalise un contrôle
            If Formulaire_Controler_Repertoire(True) Then
                dat_FiltreDateDu.Select()
                dat_FiltreDateDu.Focus()
            End If
        End If

        l_oFolderBD.Dispose()
        l_oFolderBD = Nothing

    End Sub

    Private Sub btn_Test_Fichier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Test_Fichier.Click

        Call Formulaire_Controler_Repertoire(False)

    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click

        ' On failure the form stays open with the entered values, and Configuration keeps its
        ' previous string.
        If Formulaire_Saisie_Enregistrer() Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btn_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Annuler.Click

        ' Configuration is only replaced on a successful save, so cancelling returns the string
        ' that was passed to Configurer.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

#End Region

End Class
