Imports System.Reflection

''' <summary>
''' The settings dialog driven as the host drives it, and as a user would: a timer started before
''' Afficher runs one step per tick, reads and closes each message box, and once the steps are done
''' closes a dialog that stayed open with Abort.
''' </summary>
Public Class TestsDialogue
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh temporary folder, which the constructor lists in PARTAGES as a share.
    ''' </summary>
    Private ReadOnly _partage As String = IO.Path.Combine(IO.Path.GetTempPath, "partage_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _xml As String
    ''' <summary>
    ''' Texts of the message boxes the timer closed, in the order they appeared.
    ''' </summary>
    Private ReadOnly _messages As New List(Of String)
    Private ReadOnly _form As New frmConfigPlugin_Jalrimex01
    ''' <summary>
    ''' Same object as _form. Tests drive the dialog through the interface, as the host does, and
    ''' inspect its controls through _form.
    ''' </summary>
    Private ReadOnly _hote As IDirectPlanningPluginForm = _form
    ''' <summary>
    ''' Exception thrown by a step on the UI thread. It is kept here and rethrown once Afficher
    ''' returns, because it would not otherwise reach the test.
    ''' </summary>
    Private _erreur As Exception

    Public Sub New()
        IO.Directory.CreateDirectory(IO.Path.Combine(_partage, "sous"))
        ' The stub's TryConvertToUNC checks each listed folder in turn. "/nulle/part" never
        ' matches, so paths under _partage resolve to their full path, e.g. _partage/sous/.. gives
        ' _partage.
        Environment.SetEnvironmentVariable("PARTAGES", "/nulle/part:" & _partage)
        ' The serialized configuration that most tests load, with a counter of 42 and interface
        ' code DPP009, so tests can check these values are shown and written back.
        _xml = New VoluSoft.Kernel.claXmlStream().Serialiser(New claXMLConfigPlugin_Jalrimex01 With {
            .Repertoire_Sortie = _partage, .Prefixe_Fichier = "PX_", .Extension_Fichier = ".txt",
            .Date_Debut = #3/4/2020#, .Compteur = 42, .Code_Interface = "DPP009", .Date_Dernier_Traitement = #5/6/2021 7:08:00 AM#})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Releases the form, then deletes the share folder recursively, including any script and
        ' trace file a test left there.
        _hote.Supprimer()
        IO.Directory.Delete(_partage, True)
    End Sub

    ''' <summary>
    ''' Each 100 ms tick does one thing: close an open message box, else run the next step, else
    ''' close the topmost form with Abort. With no steps, the dialog opens and closes at the first
    ''' tick.
    ''' </summary>
    Private Function Afficher(ByVal p_config As String, ByVal ParamArray p_etapes As Action()) As DialogResult
        Dim l_etapes As New Queue(Of Action)(p_etapes)
        Dim l_timer As New Timer With {.Interval = 100}
        AddHandler l_timer.Tick,
            Sub()
                ' The message box form of the Windows Forms implementation in use is found by its
                ' type name, and its text is read from the private field msgbox_text. Checking for
                ' a box before running the next step means a box opened by one step is recorded
                ' and closed before the following step runs.
                Dim l_boite As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "MessageBoxForm")
                If l_boite IsNot Nothing Then
                    _messages.Add(CStr(l_boite.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(l_boite)))
                    l_boite.Close()
                ElseIf l_etapes.Count > 0 Then
                    Dim l_etape As Action = l_etapes.Dequeue()
                    ' BeginInvoke posts the step to run after the tick handler returns. A step
                    ' that opens a modal box runs its own message loop, and the timer keeps
                    ' ticking inside that loop.
                    _form.BeginInvoke(Sub()
                                          Try
                                              l_etape()
                                          Catch ex As Exception
                                              _erreur = ex
                                          End Try
                                      End Sub)
                Else
                    ' The last open form is the dialog or a child still open over it. Setting
                    ' DialogResult closes it, and Abort tells a timer close apart from OK or
                    ' Cancel.
                    Dim l_dessus As Form = Application.OpenForms.Cast(Of Form).Last()
                    l_dessus.DialogResult = DialogResult.Abort
                End If
            End Sub
        ' The timer must be started before Afficher, because Afficher only returns once the dialog
        ' has closed.
        _hote.Configurer(p_config)
        l_timer.Start()
        Afficher = _hote.Afficher()
        ' Disposing the timer stops it so it cannot tick into the next test.
        l_timer.Dispose()
        If _erreur IsNot Nothing Then Throw _erreur
    End Function

    <Fact>
    Public Sub Ouvrir_affiche_la_configuration_enregistree()
        Afficher(_xml)
        Assert.Equal("Configuration du Plugin : Jalrimex 01", _form.Text)
        Assert.Equal(New claPlugin_Jalrimex01().Description, _form.lbl_Description.Text)
        Assert.Equal({_partage, "PX_", ".txt", "42"}, {_form.txt_Repertoire.BoxText, _form.txt_Prefixe.BoxText, _form.txt_Extension.BoxText, _form.txt_Compteur.BoxText})
        Assert.Equal({#3/4/2020#, #5/6/2021 7:08:00 AM#}, {_form.dat_FiltreDateDu.BoxDate, _form.dat_DernierTraitement.BoxDate})
    End Sub

    <Fact>
    Public Sub Ouvrir_sans_configuration_donne_les_valeurs_par_defaut()
        ' Empty text gives the defaults, a counter shown as "1", and an empty last-processing
        ' date, which the stub reports as Date.MinValue.
        Afficher("")
        Dim l_defaut As New claXMLConfigPlugin_Jalrimex01
        Assert.Equal({l_defaut.Repertoire_Sortie, l_defaut.Prefixe_Fichier, l_defaut.Extension_Fichier, "1"}, {_form.txt_Repertoire.BoxText, _form.txt_Prefixe.BoxText, _form.txt_Extension.BoxText, _form.txt_Compteur.BoxText})
        Assert.Equal({l_defaut.Date_Debut, Date.MinValue}, {_form.dat_FiltreDateDu.BoxDate, _form.dat_DernierTraitement.BoxDate})
    End Sub

    <Fact>
    Public Sub Verifier_les_droits_donne_la_forme_reseau()
        ' The ".." is resolved, so the box ends up showing the share itself.
        Afficher("", Sub() _form.txt_Repertoire.BoxText = IO.Path.Combine(_partage, "sous", ".."), Sub() _form.btn_Test_Fichier.PerformClick())
        Assert.Equal(_partage, _form.txt_Repertoire.BoxText)
        Assert.Equal({"Test réussi. Vous avez l'autorisation d'écrire dans ce répertoire."}, _messages)
    End Sub

    <Theory>
    <InlineData(" ", "Le répertoire n'est pas renseigné.  Veuillez choisir un chemin valide.")>
    <InlineData("/", "Ce répertoire n'est pas partagé.")>
    <InlineData("relatif", "Ce répertoire n'est pas un chemin UNC valide.")>
    <InlineData("//serveur/absent", "Le répertoire //serveur/absent n'existe pas.")>
    Public Sub Verifier_les_droits_refuse(ByVal p_repertoire As String, ByVal p_message As String)
        Afficher("", Sub() _form.txt_Repertoire.BoxText = p_repertoire, Sub() _form.btn_Test_Fichier.PerformClick())
        Assert.Equal({p_message}, _messages)
    End Sub

    <Fact>
    Public Sub Ouvrir_le_repertoire()
        Dim l_trace As String = IO.Path.Combine(_partage, "ouvert")
        ' A fake "explorer" placed first on PATH writes its first argument to the trace file,
        ' which shows which folder the dialog opened.
        IO.File.WriteAllText(IO.Path.Combine(_partage, "explorer"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & l_trace & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(_partage, "explorer")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", _partage & ":" & Environment.GetEnvironmentVariable("PATH"))
        ' First() gives the left button, because the stub adds _lbtn to Controls before _rbtn.
        Dim l_ouvrir As Action = Sub() _form.txt_Repertoire.Controls.OfType(Of Button)().First().PerformClick()
        Afficher("", Sub() _form.txt_Repertoire.BoxText = IO.Path.Combine(_partage, "sous"), l_ouvrir,
                 Sub() _form.txt_Repertoire.BoxText = "/absent", l_ouvrir, Sub() Threading.Thread.Sleep(500))
        Assert.Equal(IO.Path.Combine(_partage, "sous"), IO.File.ReadAllText(l_trace).Trim)
        Assert.Equal({"Le répertoire n'existe pas"}, _messages)
    End Sub

    <Theory>
    <InlineData(True, "")>
    <InlineData(False, "Ce répertoire n'est pas partagé.")>
    Public Sub Parcourir_choisit_le_repertoire(ByVal p_partage As Boolean, ByVal p_message As String)
        Dim l_choix As String = If(p_partage, _partage, "/")
        Dim l_focus As Boolean
        ' Last() gives the right button, which opens the folder browser.
        Afficher("", Sub() _form.txt_Repertoire.BoxText = IO.Path.Combine(_partage, "sous"),
                 Sub() _form.txt_Repertoire.Controls.OfType(Of Button)().Last().PerformClick(),
                 Sub()
                     Dim l_dialogue As Form = Application.OpenForms.Cast(Of Form).Last()
                     ' The browser's form keeps its FolderBrowserDialog in the private field
                     ' "owner". Setting SelectedPath there and clicking accept simulates the
                     ' user's choice.
                     CType(l_dialogue.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(l_dialogue), FolderBrowserDialog).SelectedPath = l_choix
                     l_dialogue.AcceptButton.PerformClick()
                 End Sub,
                 Sub() l_focus = _form.dat_FiltreDateDu.ContainsFocus)
        ' The chosen path is shown even when it is refused as not shared.
        Assert.Equal(l_choix, _form.txt_Repertoire.BoxText)
        Assert.Equal(p_message, String.Join("", _messages))
        Assert.Equal(p_partage, l_focus)
    End Sub

    <Fact>
    Public Sub Enregistrer_rend_la_configuration()
        ' Saving trims the boxes and replaces ':', '*' and '<' with '_', e.g. " A:b* " becomes
        ' "A_b_".
        Assert.Equal(DialogResult.OK, Afficher(_xml, Sub() _form.txt_Prefixe.BoxText = " A:b* ", Sub() _form.txt_Extension.BoxText = ".x<l ", Sub() _form.btn_OK.PerformClick()))
        Assert.Empty(_messages)
        Assert.Equal({"A_b_", ".x_l"}, {_form.txt_Prefixe.BoxText, _form.txt_Extension.BoxText})
        Dim l_config As New claXMLConfigPlugin_Jalrimex01
        Call New VoluSoft.Kernel.claXmlStream().Deserialiser(_hote.Configuration, l_config)
        ' Fields not edited, such as the counter and the interface code, come back unchanged.
        Assert.Equal({_partage, "A_b_", ".x_l", "42", "DPP009"}, {l_config.Repertoire_Sortie, l_config.Prefixe_Fichier, l_config.Extension_Fichier, CStr(l_config.Compteur), l_config.Code_Interface})
        Assert.Equal({#3/4/2020#, #5/6/2021 7:08:00 AM#}, {l_config.Date_Debut, l_config.Date_Dernier_Traitement})
    End Sub

    <Theory>
    <InlineData("", "PX_", "Le répertoire n'est pas renseigné.  Veuillez choisir un chemin valide.")>
    <InlineData(Nothing, " ", "Le préfixe du nom du fichier n'est pas renseigné.")>
    Public Sub Enregistrer_refuse_et_reste_ouvert(ByVal p_repertoire As String, ByVal p_prefixe As String, ByVal p_message As String)
        ' Nothing selects the share, so only the blank prefix fails. After the refusal, only the
        ' timer's Abort closes the dialog, and Configuration keeps the loaded text.
        Assert.Equal(DialogResult.Abort, Afficher(_xml, Sub() _form.txt_Repertoire.BoxText = If(p_repertoire, _partage), Sub() _form.txt_Prefixe.BoxText = p_prefixe, Sub() _form.btn_OK.PerformClick()))
        Assert.Equal({p_message}, _messages)
        Assert.Equal(_xml, _hote.Configuration)
    End Sub

    <Fact>
    Public Sub Annuler_garde_la_configuration_donnee()
        ' Edits made before Cancel do not reach Configuration.
        Assert.Equal(DialogResult.Cancel, Afficher(_xml, Sub() _form.txt_Prefixe.BoxText = "AUTRE_", Sub() _form.btn_Annuler.PerformClick()))
        Assert.Equal(_xml, _hote.Configuration)
    End Sub

    <Fact>
    Public Sub Supprimer_libere_le_dialogue()
        Afficher(_xml)
        ' Dispose calls Supprimer again after this, so a second call on a disposed form has to be
        ' harmless.
        _hote.Supprimer()
        Assert.True(_form.IsDisposed)
    End Sub

End Class
