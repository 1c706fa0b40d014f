' Lets the user pick the two student export files, either as plain XML or as zipped exports, and
' places them as ElevesSansAdresses.xml and Nomenclature.xml in a systeme folder before handing
' control back to the form principal. The two radio buttons choose the mode, and switching mode
' clears the chosen paths, the status images and any XML already copied. Button1 handles the
' student file and Button2 the nomenclature file; each stores the picked path in a principal field
' and shows a check image once the target XML exists. Button3 then reads both files, fills
' principal's subject list and status text, and shows principal.Button6 only when both files are
' present.
Imports Microsoft.VisualBasic
Imports Shell32
Imports System.Xml

Public Class fichiers_eleves

    ''' <summary>
    ''' Checking RadioButton2 here makes zip mode the default; if this changes its state, its
    ''' CheckedChanged handler runs and removes any XML left in systeme.
    ''' </summary>
    Private Sub fichiers_eleves_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RadioButton2.Checked = True
        PictureBox1.Image = My.Resources.cancel_f2
        PictureBox2.Image = My.Resources.cancel_f2
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being unchecked as well as the one being checked, so a
    ''' mode switch runs both handlers; they do the same reset and differ only in the file names
    ''' shown.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

        Me.Label2.Text = "ElevesSansAdresses.xml"
        Label3.Text = "Nomenclature.xml"
        PictureBox1.Image = My.Resources.cancel_f2
        PictureBox2.Image = My.Resources.cancel_f2
        ' Clearing the stored paths matters because Button1 and Button2 keep the old path when
        ' their dialog is cancelled; an empty path makes a cancel fail the name check instead of
        ' reusing a file chosen in the other mode.
        principal.fichier_ElevesSansAdresses = ""
        principal.fichier_Nomenclature = ""
        TextBox1.Text = ""
        TextBox2.Text = ""

        ' Hiding Button6 blocks processing until Button3 finds both XML files again.
        principal.Button6.Hide()


        ' Deleting the copies makes the user choose both files again in the new mode, so a student
        ' file from one mode is never paired with a nomenclature file from the other.
        If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml") Then
            My.Computer.FileSystem.DeleteFile(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml")
        End If

        If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\Nomenclature.xml") Then
            My.Computer.FileSystem.DeleteFile(principal.chemin_logiciel & "\systeme\Nomenclature.xml")
        End If

    End Sub

    ''' <summary>
    ''' Zip-mode counterpart of the RadioButton1 handler; the labels show the archive names the
    ''' dialogs expect.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

        Me.Label2.Text = "ExportXML_ElevesSansAdresses.zip"
        Label3.Text = "ExportXML_Nomenclature.zip"
        PictureBox1.Image = My.Resources.cancel_f2
        PictureBox2.Image = My.Resources.cancel_f2
        principal.fichier_ElevesSansAdresses = ""
        principal.fichier_Nomenclature = ""
        TextBox1.Text = ""
        TextBox2.Text = ""

        principal.Button6.Hide()


        If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml") Then
            My.Computer.FileSystem.DeleteFile(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml")
        End If

        If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\Nomenclature.xml") Then
            My.Computer.FileSystem.DeleteFile(principal.chemin_logiciel & "\systeme\Nomenclature.xml")
        End If

    End Sub

    ''' <summary>
    ''' Takes the student file in the current mode and reports success only when
    ''' ElevesSansAdresses.xml ends up in systeme.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If RadioButton1.Checked = True Then

            Dim openFileDialog1 As New OpenFileDialog

            ' The filter pattern is the exact file name, so the dialog lists only files with that
            ' name.
            openFileDialog1.Filter = "Fichier xml|ElevesSansAdresses.xml"
            openFileDialog1.Title = "Selectionner le fichier ElevesSansAdresses.xml"

            If openFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                principal.fichier_ElevesSansAdresses = openFileDialog1.FileName
            End If

            ' The last 22 characters are compared because ElevesSansAdresses.xml is 22 characters
            ' long; C:\Export\ElevesSansAdresses.xml passes, while a path left empty after a
            ' cancel yields an empty string and fails.
            If Microsoft.VisualBasic.Right(principal.fichier_ElevesSansAdresses, 22) <> "ElevesSansAdresses.xml" Then
                MsgBox("Vous n'avez pas sélectionné le fichier ElevesSansAdresses.xml !!!")
                principal.TextBox12.Text = ""
            Else


                ' Overwrite is True, so choosing a file again replaces the earlier copy.
                My.Computer.FileSystem.CopyFile(principal.fichier_ElevesSansAdresses, principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml", True)

                ' The check image and path appear only if the copy is actually present afterwards.
                If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml") Then
                    PictureBox1.Image = My.Resources.apply_f2
                    TextBox1.Text = principal.fichier_ElevesSansAdresses
                End If

            End If

        End If

        If RadioButton2.Checked = True Then

            Dim openFileDialog2 As New OpenFileDialog
            openFileDialog2.Filter = "Fichier zip|ExportXML_ElevesSansAdresses.zip"
            openFileDialog2.Title = "Selectionner le fichier ExportXML_ElevesSansAdresses.zip"

            If openFileDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
                principal.fichier_ElevesSansAdresses = openFileDialog2.FileName
            End If

            ' 32 is the length of ExportXML_ElevesSansAdresses.zip, the 10-character prefix plus
            ' the 22 characters of the XML name.
            If Microsoft.VisualBasic.Right(principal.fichier_ElevesSansAdresses, 32) <> "ExportXML_ElevesSansAdresses.zip" Then
                MsgBox("Vous n'avez pas sélectionné le fichier ExportXML_ElevesSansAdresses.zip !!!")
                principal.TextBox12.Text = ""
            Else

                Dim dos_destination As String = ""
                Dim test_nombre_fichier As Integer
                dos_destination = My.Application.Info.DirectoryPath & "\systeme"


                ' The Windows Shell treats the zip as a folder namespace: its Items are the
                ' archive entries, and CopyHere extracts them into the destination folder.
                Dim shl As New Shell32.Shell
                ' This counts the top-level entries in the archive, not only XML files.
                test_nombre_fichier = shl.NameSpace(principal.fichier_ElevesSansAdresses).Items.Count
                shl.NameSpace(dos_destination).CopyHere(shl.NameSpace(principal.fichier_ElevesSansAdresses).Items)
                shl = Nothing


                ' The archive is judged by its result: the check image appears only once
                ' ElevesSansAdresses.xml is found in systeme.
                If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml") Then
                    TextBox1.Text = principal.fichier_ElevesSansAdresses
                    PictureBox1.Image = My.Resources.apply_f2
                Else ' Alerte Sconet

                    ' Only an archive with zero entries triggers the manual unpacking
                    ' instructions; an archive with entries but no matching XML leaves the image
                    ' unchanged and shows no message.
                    If test_nombre_fichier = 0 Then
                        MsgBox("Le fichier ""ExportXML_ElevesSansAdresses.zip"" ne contient pas de fichier xml." & vbCr & vbCr & "Ceci est peut être un défaut de Sconet." & vbCr & _
                        "1 : Décompressez le fichier ""ExportXML_ElevesSansAdresses.zip"". " & vbCr & _
                        "2 : Vous obtenez un fichier nommé ""ExportXML_ElevesSansAdresses"" sans extension." & vbCr & _
                        "3 : Ajoutez l'extension "".zip"" à ce fichier et décompressez le." & vbCr & _
                        "4 : Vous obtenez le fichier ""ElevesSansAdresses.xml""." & vbCr & _
                        "5 : Utilisez ensuite les fichiers au format xml pour créer les fichiers élèves.")
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds principal.liste_Nomenclature from the copied Nomenclature.xml; the list is cleared
    ''' first so repeated clicks on Button3 do not pile up entries. Each child of the first MATIERES
    ''' node under DONNEES adds one pair, the CODE_GESTION element text followed by the CODE_MATIERE
    ''' attribute value.
    ''' </summary>
    Private Sub traitement_fichier_Nomenclature_XML()

        principal.liste_Nomenclature.Clear()

        Dim fic_xml_Nomenclature As New XmlDocument
        fic_xml_Nomenclature.Load(principal.chemin_logiciel & "\systeme\Nomenclature.xml")

        Dim DocElem_Nomenclature As XmlNode = fic_xml_Nomenclature.DocumentElement
        ' If the document has no such MATIERES node, noeud_MATIERES is Nothing and the next line
        ' throws.
        Dim noeud_MATIERES As XmlNode = DocElem_Nomenclature.SelectSingleNode("//DONNEES//MATIERES")
        Dim count_MATIERES As Int32 = noeud_MATIERES.ChildNodes.Count

        For i As Integer = 0 To count_MATIERES - 1
            ' Every child must have a CODE_GESTION element and a CODE_MATIERE attribute; a missing
            ' one yields Nothing and the member access throws, stopping the load part way.
            principal.liste_Nomenclature.Add(noeud_MATIERES.ChildNodes.Item(i).SelectSingleNode("CODE_GESTION").InnerText, noeud_MATIERES.ChildNodes.Item(i).Attributes("CODE_MATIERE").Value)

        Next
    End Sub

    ''' <summary>
    ''' Same flow as Button1, applied to the nomenclature file and updating TextBox2 and
    ''' PictureBox2.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If RadioButton1.Checked = True Then

            Dim openFileDialog3 As New OpenFileDialog
            openFileDialog3.Filter = "Fichier xml|Nomenclature.xml"
            openFileDialog3.Title = "Selectionner le fichier Nomenclature.xml"

            If openFileDialog3.ShowDialog = Windows.Forms.DialogResult.OK Then
                principal.fichier_Nomenclature = openFileDialog3.FileName
            End If

            ' 16 is the length of Nomenclature.xml.
            If Microsoft.VisualBasic.Right(principal.fichier_Nomenclature, 16) <> "Nomenclature.xml" Then
                MsgBox("Vous n'avez pas sélectionné le fichier Nomenclature.xml !!!")
                principal.TextBox12.Text = ""
            Else


                My.Computer.FileSystem.CopyFile(principal.fichier_Nomenclature, principal.chemin_logiciel & "\systeme\Nomenclature.xml", True)

                If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\Nomenclature.xml") Then
                    PictureBox2.Image = My.Resources.apply_f2
                    TextBox2.Text = principal.fichier_Nomenclature
                End If

            End If

        End If

        If RadioButton2.Checked = True Then

            Dim openFileDialog4 As New OpenFileDialog
            openFileDialog4.Filter = "Fichier zip|ExportXML_Nomenclature.zip"
            openFileDialog4.Title = "Selectionner le fichier ExportXML_Nomenclature.zip"

            If openFileDialog4.ShowDialog = Windows.Forms.DialogResult.OK Then
                principal.fichier_Nomenclature = openFileDialog4.FileName
            End If

            ' 26 is the 10-character ExportXML_ prefix plus the 16 characters of Nomenclature.xml.
            If Microsoft.VisualBasic.Right(principal.fichier_Nomenclature, 26) <> "ExportXML_Nomenclature.zip" Then
                MsgBox("Vous n'avez pas sélectionné le fichier ExportXML_Nomenclature.zip !!!")
                principal.TextBox12.Text = ""
            Else

                ' Copy La Nomenclature

                Dim dos_destination As String = ""
                Dim test_nombre_fichier As Integer
                dos_destination = My.Application.Info.DirectoryPath & "\systeme"


                Dim shl As New Shell32.Shell
                test_nombre_fichier = shl.NameSpace(principal.fichier_Nomenclature).Items.Count
                ' Extraction goes to the same systeme folder under the application directory as
                ' for the student archive.
                shl.NameSpace(dos_destination).CopyHere(shl.NameSpace(principal.fichier_Nomenclature).Items)
                shl = Nothing


                If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\Nomenclature.xml") Then
                    TextBox2.Text = principal.fichier_Nomenclature
                    PictureBox2.Image = My.Resources.apply_f2
                Else ' Alerte Sconet

                    ' As for the student archive, the instructions appear only when the archive
                    ' has no entries at all.
                    If test_nombre_fichier = 0 Then
                        MsgBox("Le fichier ""ExportXML_Nomenclature.zip"" ne contient pas de fichier xml." & vbCr & vbCr & "Ceci est peut être un défaut de Sconet." & vbCr & _
                        "1 : Décompressez le fichier ""ExportXML_Nomenclature.zip"". " & vbCr & _
                        "2 : Vous obtenez un fichier nommé ""ExportXML_Nomenclature"" sans extension." & vbCr & _
                        "3 : Ajoutez l'extension "".zip"" à ce fichier et décompressez le." & vbCr & _
                        "4 : Vous obtenez le fichier ""Nomenclature.xml""." & vbCr & _
                        "5 : Utilisez ensuite les fichiers au format xml pour créer les fichiers élèves.")
                    End If
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Checks the two copied files and prepares principal for processing. The nomenclature is
    ''' loaded first, and the student file is read only when the nomenclature exists too, so the
    ''' status text and UAJ selection are set only when both files are present.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim anneeScolaire As String

        If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\Nomenclature.xml") Then
            ' Lire le fichier xml Nomenclature et le mettre dans une Liste
            traitement_fichier_Nomenclature_XML()

            ' lire le fichier XML ElevesSansAdresse et attribuer la valeur de l'UAJ à la Combobox2

            If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml") Then


                ' lire le fichier XML ElevesSansAdresse

                Dim fic_xml_ElevesSansAdresse As New XmlDocument
                fic_xml_ElevesSansAdresse.Load(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml")

                Dim DocElem_ElevesSansAdresse As XmlNode = fic_xml_ElevesSansAdresse.DocumentElement
                Dim noeud_PARAMETRES As XmlNode = DocElem_ElevesSansAdresse.SelectSingleNode("//PARAMETRES")
                Dim UAJ As String
                ' The XPath begins with //, so it returns the first UAJ anywhere in the document
                ' rather than only under PARAMETRES; ANNEE_SCOLAIRE and HORODATAGE below are found
                ' the same way.
                UAJ = noeud_PARAMETRES.SelectSingleNode("//UAJ").InnerText

                ' Selects the principal combo entry equal to the establishment code read from the
                ' file.
                principal.ComboBox2.SelectedItem = UAJ

                anneeScolaire = noeud_PARAMETRES.SelectSingleNode("//ANNEE_SCOLAIRE").InnerText

                Dim horodatage_ElevesSansAdresse As String = noeud_PARAMETRES.SelectSingleNode("//HORODATAGE").InnerText

                ' The status text lists the source paths kept in principal and warns that student
                ' .txt files made earlier will be erased.
                principal.TextBox12.Text = "Les fichiers sélectionnés sont : " & vbCrLf & _
                 principal.fichier_ElevesSansAdresses & vbCrLf & _
                 principal.fichier_Nomenclature & vbCrLf & vbCrLf & "Attention les fichiers élèves(.txt) préalablements créés seront effacés." & vbCrLf & _
                   "Vous pouvez traiter les fichiers de l'établissement."

                principal.TextBox12.Text = principal.TextBox12.Text & vbCrLf & vbCrLf & "Les fichiers ont été extrait de SCONET le " & horodatage_ElevesSansAdresse
            End If
        End If

        ' The final decision checks both files on disk again, apart from the branches above.
        If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml") = True And My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\Nomenclature.xml") = True Then

            principal.Button6.Show()
            Me.Close()
        Else
            principal.Button6.Hide()

            ' The text box is cleared so that only the missing-file messages built below remain.
            principal.TextBox12.Text = ""

            If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\Nomenclature.xml") = False Then
                principal.TextBox12.Text = principal.TextBox12.Text & "Le fichier Nomenclature.xml n'existe pas, sélectionnez le fichier Nomenclature.xml ou ExportXML_Nomenclature.zip ." & vbCrLf
            End If


            If My.Computer.FileSystem.FileExists(principal.chemin_logiciel & "\systeme\ElevesSansAdresses.xml") = False Then
                principal.TextBox12.Text = principal.TextBox12.Text & "Le fichier ElevesSansAdresses.xml n'existe pas, sélectionnez le fichier ElevesSansAdresses.xml ou ExportXML_ElevesSansAdresses.zip ." & vbCrLf
            End If

            principal.TextBox12.Text = principal.TextBox12.Text & vbCrLf & vbCrLf & "Vous ne pouvez pas traiter les fichiers élèves. "


            Dim reponse As MsgBoxResult
            ' Closing is optional here: Cancel keeps the form open so the user can pick the
            ' missing file, while OK closes it with Button6 still hidden.
            reponse = MsgBox(principal.TextBox12.Text & vbCr & vbCr & "Voulez vous quand même fermer la fenêtre ?", MsgBoxStyle.OkCancel)

            If reponse = MsgBoxResult.Ok Then
                Me.Close()
            End If

        End If


    End Sub

End Class
