''' <summary>
''' Collects the settings for an import: a file of type .mitaro, an import mode and a start time.
''' The mode and the start time are written to the shared variables edEinsatzImportModus and
''' edEinsatzImportZeitstempel. Loading the form restores the last file from My.Settings if that
''' file still exists, and fills the start time with the current time. RbnActivate offers the add
''' mode only while EDAkt.Aktiv is positive. It runs after loading and after each file choice. The
''' start time box is editable only in the rbnImpVorl mode, and both leaving it and importing turn
''' its text into the dd.MM.yy HH:mm format.
''' </summary>
Public Class FrmEDokuEinsImport
    ''' <summary>
    ''' Path of the file to import. It stays empty until Load restores it from settings or the file
    ''' dialog sets it.
    ''' </summary>
    Dim FileNameImport As String = ""

    Private Sub FrmEDokuEinsImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub FrmEDokuEinsImport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If My.Settings.ImportFilename <> "" Then
            ' A saved file that has since been moved or deleted is ignored, so the label keeps its
            ' designer text.
            If My.Computer.FileSystem.FileExists(My.Settings.ImportFilename) = True Then
                FileNameImport = My.Settings.ImportFilename
                lblDateiname.Text = FileNameImport
            End If
        End If
        txtZeitBeginn.Text = Now.ToString("dd.MM.yy HH:mm")
        RbnActivate()


    End Sub

    ''' <summary>
    ''' Clicking the file label opens the same dialog.
    ''' </summary>
    Private Sub btnDatei_Click(sender As System.Object, e As System.EventArgs) Handles btnDatei.Click, lblDateiname.Click
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = "e:LION Dateien (*.mitaro)|*.mitaro"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.CheckFileExists = True
        ' The remembered folder is used only if it still exists.
        If My.Computer.FileSystem.DirectoryExists(My.Settings.ImportInitialDirectory) Then
            OpenFileDialog1.InitialDirectory = My.Settings.ImportInitialDirectory
        End If
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            FileNameImport = OpenFileDialog1.FileName
            lblDateiname.Text = FileNameImport

            ' Folder of the chosen file, found by cutting out the bare name, e.g. "C:\Eins\a.mitaro"
            ' minus "a.mitaro" gives "C:\Eins\".
            Dim PathAdd As String = OpenFileDialog1.FileName.Replace(OpenFileDialog1.SafeFileName, "")
            If My.Computer.FileSystem.DirectoryExists(PathAdd) Then
                My.Settings.ImportInitialDirectory = PathAdd
            End If
        End If
        RbnActivate()
    End Sub
    Private Sub RbnActivate()
        ' The add mode needs a positive EDAkt.Aktiv. Otherwise a checked add button is first moved
        ' to rbnImpVorl, so no disabled button is left selected.
        If EDAkt.Aktiv > 0 Then
            rbnImpAdd.Enabled = True
            rbnImpOrig.Enabled = True
            rbnImpVorl.Enabled = True
        Else
            If rbnImpAdd.Checked = True Then
                rbnImpVorl.Checked = True
                rbnImpAdd.Checked = False
            End If
            rbnImpAdd.Enabled = False
            rbnImpOrig.Enabled = True
            rbnImpVorl.Enabled = True
        End If
    End Sub

    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        ' The form FrmEDokuPersEinh is closed before any import value is set.
        My.Forms.FrmEDokuPersEinh.Close()
        ' Mode mapping: rbnImpOrig, or no selection, gives 0, rbnImpVorl gives 1 and rbnImpAdd
        ' gives 2. The add check comes last, so it decides the mode.
        edEinsatzImportModus = 0
        If rbnImpVorl.Checked = True Then edEinsatzImportModus = 1
        If rbnImpAdd.Checked = True Then edEinsatzImportModus = 2
        ' Under a day-first culture, "3.4.24 7:05" becomes "03.04.24 07:05". Empty or unparsable
        ' text falls back to the current time, in both the box and the timestamp.
        If txtZeitBeginn.Text.Trim <> "" Then
            Try
                Dim dt_BeginnNeu As DateTime = DateTime.Parse(txtZeitBeginn.Text)
                txtZeitBeginn.Text = dt_BeginnNeu.ToString("dd.MM.yy HH:mm")
                edEinsatzImportZeitstempel = dt_BeginnNeu
            Catch ex As Exception
                txtZeitBeginn.Text = Now.ToString("dd.MM.yy HH:mm")
                edEinsatzImportZeitstempel = Now
            End Try
        Else
            txtZeitBeginn.Text = Now.ToString("dd.MM.yy HH:mm")
            edEinsatzImportZeitstempel = Now
        End If

        If My.Computer.FileSystem.FileExists(FileNameImport) = True Then
            ' Only an existing file is saved, which is what Load checks for when it restores the
            ' file next time.
            My.Settings.ImportFilename = FileNameImport

        End If
    End Sub

    Private Sub btnAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub rbnImpAdd_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbnImpAdd.CheckedChanged, rbnImpVorl.CheckedChanged, rbnImpOrig.CheckedChanged
        ' Shared by all three mode buttons, so each change of selection sets whether the start
        ' time can be edited.
        If rbnImpVorl.Checked = False Then
            txtZeitBeginn.Enabled = False
        Else
            txtZeitBeginn.Enabled = True
        End If
    End Sub

    Private Sub txtZeitBeginn_Leave(sender As System.Object, e As System.EventArgs) Handles txtZeitBeginn.Leave
        ' Same normalisation as in btnImport_Click, so the timestamp is already up to date when
        ' the box loses focus.
        If txtZeitBeginn.Text.Trim <> "" Then
            Try
                Dim dt_BeginnNeu As DateTime = DateTime.Parse(txtZeitBeginn.Text)
                txtZeitBeginn.Text = dt_BeginnNeu.ToString("dd.MM.yy HH:mm")
                edEinsatzImportZeitstempel = dt_BeginnNeu
            Catch ex As Exception
                txtZeitBeginn.Text = Now.ToString("dd.MM.yy HH:mm")
                edEinsatzImportZeitstempel = Now
            End Try
        Else
            txtZeitBeginn.Text = Now.ToString("dd.MM.yy HH:mm")
            edEinsatzImportZeitstempel = Now
        End If
    End Sub
End Class
