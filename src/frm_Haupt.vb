''' <summary>
''' Builds a batch file that silently re-registers the OCX controls found in a folder the user
''' chooses. Picking the folder stores it in OCXInputPath and shows it in lbl_PCDMIS_Path. A timer
''' then enables the create button once that label has text. Clicking create asks where to save,
''' fills ListeOCX via NachDateienDurchsuchen and only then runs BATDatei_Schreiben, which reads
''' BATPath, OCXInputPath and ListeOCX.
''' </summary>
Public Class frm_Haupt

    'Globale Variablen
    Private BATPath As String
    Private OCXInputPath As String
    Private ListeOCX() As String

    Private Sub but_PCDMIS_Path_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_PCDMIS_Path.Click
        Dim PCDMIS_Path As String = ""
        ' Cancelling keeps the previous path and label unchanged.
        If Ordnerauswahl.ShowDialog() <> DialogResult.OK Then Exit Sub
        PCDMIS_Path = Ordnerauswahl.SelectedPath

        ' NachDateienDurchsuchen appends the search pattern straight to this path.
        If Microsoft.VisualBasic.Right(PCDMIS_Path, 1) <> "\" Then
            PCDMIS_Path = PCDMIS_Path + "\"
        End If

        lbl_PCDMIS_Path.Text = PCDMIS_Path
        OCXInputPath = PCDMIS_Path

    End Sub

    Private Sub But_Erstellen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_Erstellen.Click
        Dim FilePath As String = ""


        With Speichern
            .Filter = "BAT Datei: (*.bat)|*.BAT|All files|*.*"
            ' Cleared first so a cancelled dialog leaves FileName empty and the check below skips
            ' listing and writing.
            .FileName = ""
            .ShowDialog()
            FilePath = .FileName
        End With

        If FilePath <> "" Then
            BATPath = FilePath
            OCX_Dateien_Auflisten()
            BATDatei_Schreiben()
        End If

    End Sub

    Private Sub Einstellungen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Einstellungen.Tick

        ' The button is only ever enabled here and never disabled again.
        If lbl_PCDMIS_Path.Text <> "" Then
            But_Erstellen.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Uses file number 1; OpenMode.Output creates or overwrites BATPath, and FileClose at the end
    ''' releases it.
    ''' </summary>
    Private Sub BATDatei_Schreiben()
        'Datei öffnen oder anlegen
        FileOpen(1, BATPath, OpenMode.Output)

        'Datei beschreiben
        PrintLine(1, "@echo off")
        PrintLine(1, "MODE CON LINES=50")
        PrintLine(1, "color 0A")
        PrintLine(1, "cls")
        PrintLine(1, "echo ****************************************************************")
        PrintLine(1, "echo " & vbTab & vbTab & "          RE-REGISTER OCX FILES")
        PrintLine(1, "echo ****************************************************************")
        PrintLine(1, "")
        PrintLine(1, "rem  change the ""pcdpath"" variable below to point to your pcdmis directory. Then save and run this .bat file.")
        ' The path follows a space after "=", and the chdir /d below switches both drive and
        ' folder to it.
        PrintLine(1, "set pcdpath= " & OCXInputPath)
        PrintLine(1, "")
        PrintLine(1, "chdir /d %pcdpath%")
        PrintLine(1, "echo+")
        PrintLine(1, "echo Below are the .ocx files in the %pcdpath% directory. ")
        PrintLine(1, "echo Only those related to reporting will be re-registered.")
        PrintLine(1, "echo This may be needed to resolve an ""Unsupported Scripting")
        PrintLine(1, "echo Operation"" error message when viewing reports")
        PrintLine(1, "echo+")
        PrintLine(1, "echo ----------------------------------------------------------------")
        PrintLine(1, "echo Note: if you do not see any .ocx files listed below, close this  ")
        PrintLine(1, "echo       window and edit this .bat file with a text editor to specify  ")
        PrintLine(1, "echo       the correct pathway to your PC-DMIS installation.")
        PrintLine(1, "echo ----------------------------------------------------------------")
        PrintLine(1, "echo+ ")
        PrintLine(1, "dir *.ocx")
        PrintLine(1, "echo+")
        PrintLine(1, "echo+")

        Dim Zaeler As Integer

        ' ListeOCX stays Nothing when nothing matched, because Erase cleared it and the loop never
        ' ran; then only the header and footer are written.
        If ListeOCX IsNot Nothing Then
            For Zaeler = 0 To ListeOCX.Length - 1
                PrintLine(1, "")
                ' The names carry no folder, so regsvr32 finds them in the directory set by chdir;
                ' the quotes keep names with spaces whole.
                PrintLine(1, "regsvr32 -s " & """" & ListeOCX(Zaeler) & """")
                PrintLine(1, "echo " & ListeOCX(Zaeler) & " was registered...")
            Next
        End If

        PrintLine(1, "")
        PrintLine(1, "echo+")
        PrintLine(1, "echo ... The operation has finished running...")
        PrintLine(1, "echo+")

        'Datei schließen
        FileClose(1)
    End Sub

    Private Sub OCX_Dateien_Auflisten()
        ' NachDateienDurchsuchen ignores the first argument; only OCXInputPath is searched.
        NachDateienDurchsuchen("c:\windows\", "*.ocx", OCXInputPath)
    End Sub

    ''' <summary>
    ''' Fills ListeOCX with the bare names of files in strOrdner that match strKuerzel.
    ''' strOrdner must end with "\" because the two are joined directly.
    ''' </summary>
    Public Sub NachDateienDurchsuchen(ByVal strPfad, ByVal strKuerzel, ByVal strOrdner)

        Dim strName As String
        Dim intIndex As Integer

        ' Starting at -1 puts the first match at index 0; three matches grow the array to indices
        ' 0, 1 and 2.
        intIndex = -1
        Erase ListeOCX
        'Alle Dateien ins Array eintragen
        strName = Dir(strOrdner & strKuerzel)
        Do While Len(strName) <> 0
            intIndex = intIndex + 1
            ReDim Preserve ListeOCX(intIndex)
            ListeOCX(intIndex) = strName
            strName = Dir()
        Loop

    End Sub

End Class
