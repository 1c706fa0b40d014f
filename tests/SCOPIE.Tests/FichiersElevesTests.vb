''' <summary>
''' The dialog and the main window through the program's own default forms, as the user joins them.
''' </summary>
Public Class FichiersElevesTests
    Implements IDisposable

    ''' <summary>
    ''' This is the program-wide default instance, the same object the dialog reaches, so each test
    ''' changes and checks shared state.
    ''' </summary>
    Private ReadOnly principal As SCOPIE.principal = SCOPIE.My.MyProject.Forms.principal
    Private ReadOnly dialogue As SCOPIE.fichiers_eleves
    ''' <summary>
    ''' Type names of the forms the timer closed, so a test can check that a message was shown.
    ''' </summary>
    Private ReadOnly fermees As New List(Of String)

    Public Sub New()
        ' Showing principal runs its Load, which creates the systeme folder the tests copy into.
        principal.Show()
        dialogue = SCOPIE.My.MyProject.Forms.fichiers_eleves
        dialogue.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing a form opened with Show disposes it, so the next test's constructor gets a new
        ' default dialog.
        dialogue.Close()
    End Sub

    Private Function Donnee(ByVal nom As String) As String
        ' Test files are read from a data folder beside the test assembly.
        Return Path.Combine(Path.GetDirectoryName(GetType(FichiersElevesTests).Assembly.Location), "data", nom)
    End Function

    Private Function Systeme(ByVal nom As String) As String
        Return Path.Combine(principal.chemin_logiciel, "systeme", nom)
    End Function

    ''' <summary>Clicks the button while a timer closes each modal form that opens (file dialog, message).</summary>
    Private Sub Cliquer(ByVal bouton As Button)
        ' A modal dialog runs its own message loop, so Tick still fires while PerformClick is
        ' blocked inside it.
        Dim minuteur As New Timer With {.Interval = 300}
        AddHandler minuteur.Tick, Sub()
                                      ' The newest open form is taken as the modal one. Principal
                                      ' and the dialog are never closed.
                                      Dim forme As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                      If forme IsNot principal AndAlso forme IsNot dialogue Then
                                          fermees.Add(forme.GetType().Name)
                                          forme.Close()
                                      End If
                                  End Sub
        minuteur.Start()
        bouton.PerformClick()
        ' Disposing stops the timer once the click returns, so it cannot close forms opened in
        ' later steps.
        minuteur.Dispose()
    End Sub

    Private Sub Choisir(ByVal bouton As Button, ByVal chemin As String)
        ' Button1 takes the path in fichier_ElevesSansAdresses, and any other button takes it in
        ' fichier_Nomenclature.
        If bouton Is dialogue.Button1 Then principal.fichier_ElevesSansAdresses = chemin Else principal.fichier_Nomenclature = chemin
        Cliquer(bouton)
    End Sub

    Private Function Zip(ByVal nom As String, ByVal ParamArray fichiers As String()) As String
        ' A new GUID folder keeps the exact archive name the dialog checks, such as
        ' ExportXML_Nomenclature.zip, without clashes between tests.
        Dim chemin As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), nom)
        Directory.CreateDirectory(Path.GetDirectoryName(chemin))
        Using archive As ZipArchive = ZipFile.Open(chemin, ZipArchiveMode.Create)
            For Each fichier As String In fichiers
                ' Each file goes at the archive root under its own name. With no file names, the
                ' archive is empty.
                archive.CreateEntryFromFile(Donnee(fichier), fichier)
            Next
        End Using
        Return chemin
    End Function

    <Fact>
    Public Sub Start_CreatesSystemeFillsEstablishmentsAndHidesProcessing()
        ' Closing disposes the shared instance, so My.Forms builds a new principal whose Load runs
        ' again after the folder is deleted.
        principal.Close()
        Directory.Delete(Path.Combine(principal.chemin_logiciel, "systeme"), True)
        Dim demarre As SCOPIE.principal = SCOPIE.My.MyProject.Forms.principal
        demarre.Show()

        Assert.True(Directory.Exists(Path.Combine(demarre.chemin_logiciel, "systeme")))
        ' The expected items are the lines of the etab resource, in order.
        Assert.Equal(New Object() {"0123456A", "0234567B", "0345678C"}, demarre.ComboBox2.Items.Cast(Of Object)().ToArray())
        Assert.False(demarre.Button6.Visible)
    End Sub

    <Fact>
    Public Sub SwitchingFormat_DeletesCopiesAndResetsSelection()
        File.Copy(Donnee("ElevesSansAdresses.xml"), Systeme("ElevesSansAdresses.xml"), True)
        File.Copy(Donnee("Nomenclature.xml"), Systeme("Nomenclature.xml"), True)
        dialogue.TextBox1.Text = "x"
        principal.fichier_ElevesSansAdresses = "x"
        principal.Button6.Show()

        ' Checking the radio button is enough to trigger the reset. No button click is needed.
        dialogue.RadioButton1.Checked = True

        Assert.Equal("ElevesSansAdresses.xml", dialogue.Label2.Text)
        Assert.False(File.Exists(Systeme("ElevesSansAdresses.xml")))
        Assert.False(File.Exists(Systeme("Nomenclature.xml")))
        Assert.Equal("", dialogue.TextBox1.Text)
        Assert.Equal("", principal.fichier_ElevesSansAdresses)
        Assert.False(principal.Button6.Visible)
    End Sub

    <Fact>
    Public Sub SwitchingFormat_ThenCancelledSubjectDialog_CopiesNothing()
        dialogue.RadioButton1.Checked = True
        ' Going to the other format and back deletes this copy, so the later click has no choice
        ' to keep.
        Choisir(dialogue.Button2, Donnee("Nomenclature.xml"))
        dialogue.RadioButton2.Checked = True
        dialogue.RadioButton1.Checked = True

        ' Cliquer stores no new path, so the dialog must warn and leave TextBox2 empty.
        Cliquer(dialogue.Button2)

        Assert.Contains("MessageBoxForm", fermees)
        Assert.False(File.Exists(Systeme("Nomenclature.xml")))
        Assert.Equal("", dialogue.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub XmlSelection_CopiesIntoSystemeAndShowsPath()
        dialogue.RadioButton1.Checked = True
        Choisir(dialogue.Button1, Donnee("ElevesSansAdresses.xml"))
        Choisir(dialogue.Button2, Donnee("Nomenclature.xml"))

        Assert.Equal(File.ReadAllText(Donnee("ElevesSansAdresses.xml")), File.ReadAllText(Systeme("ElevesSansAdresses.xml")))
        Assert.True(File.Exists(Systeme("Nomenclature.xml")))
        Assert.Equal(Donnee("ElevesSansAdresses.xml"), dialogue.TextBox1.Text)
        Assert.Equal(Donnee("Nomenclature.xml"), dialogue.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub XmlSelection_WrongName_WarnsAndCopiesNothing()
        dialogue.RadioButton1.Checked = True
        ' The subject file is given where the student file is expected.
        Choisir(dialogue.Button1, Donnee("Nomenclature.xml"))

        Assert.Contains("MessageBoxForm", fermees)
        Assert.False(File.Exists(Systeme("ElevesSansAdresses.xml")))
        Assert.Equal("", dialogue.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub Continuez_WithBothFiles_FillsPrincipalAndCloses()
        dialogue.RadioButton1.Checked = True
        Choisir(dialogue.Button1, Donnee("ElevesSansAdresses.xml"))
        Choisir(dialogue.Button2, Donnee("Nomenclature.xml"))

        Cliquer(dialogue.Button3)

        Assert.Equal(2, principal.liste_Nomenclature.Count)
        ' Entries are keyed by code with the label as value, as read from the test
        ' Nomenclature.xml.
        Assert.Equal("ANGL1", principal.liste_Nomenclature("030201"))
        Assert.Equal("MATHS", principal.liste_Nomenclature("061300"))
        Assert.Equal("0234567B", principal.ComboBox2.SelectedItem)
        Assert.Contains("14/12/2026 10:30:00", principal.TextBox12.Text)
        Assert.True(principal.Button6.Visible)
        Assert.True(dialogue.IsDisposed)
    End Sub

    <Fact>
    Public Sub Continuez_WithOneFileMissing_NamesItAndHidesProcessing()
        dialogue.RadioButton1.Checked = True
        Choisir(dialogue.Button1, Donnee("ElevesSansAdresses.xml"))
        ' Button6 is shown first so that the test proves a missing file hides it.
        principal.Button6.Show()

        Cliquer(dialogue.Button3)

        Assert.Contains("Le fichier Nomenclature.xml n'existe pas", principal.TextBox12.Text)
        ' Only the missing file is named in the message.
        Assert.DoesNotContain("ElevesSansAdresses.xml n'existe pas", principal.TextBox12.Text)
        Assert.False(principal.Button6.Visible)
        ' The dialog stays open so the user can still choose the missing file.
        Assert.False(dialogue.IsDisposed)
    End Sub

    <Fact>
    Public Sub ZipSelection_ExtractsIntoSystemeAndContinuezProceeds()
        ' The archive names must match what each button expects. The wrong-name case below warns
        ' instead.
        Choisir(dialogue.Button1, Zip("ExportXML_ElevesSansAdresses.zip", "ElevesSansAdresses.xml"))
        Choisir(dialogue.Button2, Zip("ExportXML_Nomenclature.zip", "Nomenclature.xml"))

        Assert.True(File.Exists(Systeme("ElevesSansAdresses.xml")))
        Assert.True(File.Exists(Systeme("Nomenclature.xml")))
        Assert.EndsWith("ExportXML_ElevesSansAdresses.zip", dialogue.TextBox1.Text)
        Assert.EndsWith("ExportXML_Nomenclature.zip", dialogue.TextBox2.Text)
        ' Extracted copies are enough for Button3 to go on, just as the XML copies are.
        Cliquer(dialogue.Button3)
        Assert.True(principal.Button6.Visible)
    End Sub

    <Fact>
    Public Sub ZipSelection_EmptyArchive_GivesSconetMessage()
        ' An archive without entries must give a message and extract nothing.
        Choisir(dialogue.Button2, Zip("ExportXML_Nomenclature.zip"))

        Assert.Contains("MessageBoxForm", fermees)
        Assert.False(File.Exists(Systeme("Nomenclature.xml")))
        Assert.Equal("", dialogue.TextBox2.Text)
    End Sub

    <Fact>
    Public Sub ZipSelection_WrongName_Warns()
        ' A subject archive offered for the student file must warn without extracting.
        Choisir(dialogue.Button1, Zip("ExportXML_Nomenclature.zip", "Nomenclature.xml"))

        Assert.Contains("MessageBoxForm", fermees)
        Assert.False(File.Exists(Systeme("Nomenclature.xml")))
    End Sub

End Class
