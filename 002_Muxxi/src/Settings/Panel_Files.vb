' Shows, on a settings panel, whether three executables and four DLLs are present in the program's
' startup folder. The constructor builds the controls and then runs CheckFiles. CheckFiles sets a
' present or missing icon for each file, counts the missing ones, and writes a German summary
' chosen by that count.
Namespace Settings
Public Class Panel_Files

    ''' <summary>
    ''' CheckFiles must run after InitializeComponent, because it writes to icon and label controls
    ''' that only exist once the designer code has created them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Hier können weitere Initialisierungen durchgeführt werden

        CheckFiles()
    End Sub

    Sub CheckFiles()
        Dim AppDir As String = Application.StartupPath
        ' Despite its name, this counts missing files; with seven checks it ends between 0 and 7.
        Dim Exist As Short = 0

        ' The path is the startup folder plus a backslash and the file name. File.Exists also
        ' returns False when the path is invalid or inaccessible, so such files count as missing.
        If IO.File.Exists(String.Format("{0}\mplex.exe", AppDir)) = True Then
            IcnMPLEX.Image = Images.Exists
        Else
            IcnMPLEX.Image = Images.NotExists
            Exist += 1
        End If

        If IO.File.Exists(String.Format("{0}\dvdauthor.exe", AppDir)) = True Then
            IcoDVDauthor.Image = Images.Exists
        Else
            IcoDVDauthor.Image = Images.NotExists
            Exist += 1
        End If

        If IO.File.Exists(String.Format("{0}\udrec.exe", AppDir)) = True Then
            IcoUdrec.Image = Images.Exists
        Else
            IcoUdrec.Image = Images.NotExists
            Exist += 1
        End If

        '========================================================================================

        If IO.File.Exists(String.Format("{0}\cygiconv-2.dll", AppDir)) = True Then
            IcnCygiconv.Image = Images.Exists
        Else
            IcnCygiconv.Image = Images.NotExists
            Exist += 1
        End If

        If IO.File.Exists(String.Format("{0}\cygwin1.dll", AppDir)) = True Then
            IcoCygwin.Image = Images.Exists
        Else
            IcoCygwin.Image = Images.NotExists
            Exist += 1
        End If

        If IO.File.Exists(String.Format("{0}\cygxml2-2.dll", AppDir)) = True Then
            IcoCygxml2.Image = Images.Exists
        Else
            IcoCygxml2.Image = Images.NotExists
            Exist += 1
        End If

        If IO.File.Exists(String.Format("{0}\cygz.dll", AppDir)) = True Then
            IcoCygz.Image = Images.Exists
        Else
            IcoCygz.Image = Images.NotExists
            Exist += 1
        End If

        '========================================================================================

        Select Case Exist
            ' Every count from 0 to 7 has a case. For example, if only udrec.exe and cygz.dll are
            ' absent, Exist is 2 and the text reads "Es fehlen 2 wichtige Dateien!".
            Case 0
                Description.Text = "Alle Dateien vorhanden!"
            Case 1
                Description.Text = "Es fehlt eine wichtige Datei!"
            Case 2 To 6
                Description.Text = String.Format("Es fehlen {0} wichtige Dateien!", Exist)
            Case 7
                Description.Text = "Es fehlen alle wichtigen Dateien!"

        End Select
    End Sub


End Class
End Namespace
