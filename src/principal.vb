''' <summary>
''' Main window: holds the paths and lists that fichiers_eleves fills, and opens it.
''' </summary>
Public Class principal

    ''' <summary>
    ''' The folder the application runs from. Load creates the systeme folder beneath it, and the
    ''' tests read and copy files there.
    ''' </summary>
    Public chemin_logiciel As String = My.Application.Info.DirectoryPath
    Public fichier_ElevesSansAdresses As String = ""
    Public fichier_Nomenclature As String = ""
    Public liste_Nomenclature As New Collection

    Private Sub principal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' CreateDirectory leaves an existing folder and its files in place, so loading again keeps
        ' what an earlier run copied there.
        My.Computer.FileSystem.CreateDirectory(chemin_logiciel & "\systeme")
        ' Splitting on both CR and LF with RemoveEmptyEntries makes each non-blank line of the
        ' etab resource one item, so CRLF endings add no empty items.
        ComboBox2.Items.AddRange(My.Resources.etab.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' ShowDialog blocks until fichiers_eleves closes, so code after this line sees the fields
        ' the dialog has set.
        fichiers_eleves.ShowDialog()
    End Sub

End Class
