' Stores layout settings in an INI-style .mlt file through the Windows profile-string functions.
' The target path lives in _FileName, which SaveWithDialog, OpenWithDialog or SetFileName set.
' Write and Read both use that path, so one of those three must run first. A cancelled dialog
' leaves the previous path in place.
Imports System.Text

Namespace OUTPUT
    Public Class LayoutFile
        Private _FileName As String

        ''' <summary>
        ''' With no CharSet given, DllImport marshals strings as ANSI and binds the ANSI variants of
        ''' these functions.
        ''' </summary>
        <Runtime.InteropServices.DllImport("kernel32")> _
        Private Shared Function WritePrivateProfileString(ByVal section As String, ByVal key As String, ByVal val As String, ByVal filePath As String) As Long
        End Function

        <Runtime.InteropServices.DllImport("kernel32")> _
        Private Shared Function GetPrivateProfileString(ByVal section As String, ByVal key As String, ByVal def As String, ByVal retVal As StringBuilder, ByVal size As Integer, ByVal filePath As String) As Integer
        End Function

        Public Function SaveWithDialog(ByVal Filename As String) As DialogResult
            Dim Dialog As New SaveFileDialog

            With Dialog
                .DefaultExt = "mlt"
                .InitialDirectory = My.Application.Info.DirectoryPath & "\Layouts"
                .AddExtension = True
                .Filter = "Muxxi DVD Layout Datei (*.mlt)|*.mlt"
                ' The proposed name is passed through Functions.GetLegalFilename before the dialog
                ' offers it.
                .FileName = Functions.GetLegalFilename(Filename)
            End With

            Dim Result As DialogResult

            Result = Dialog.ShowDialog
            If Result = DialogResult.OK Then _FileName = Dialog.FileName
            Return Result
        End Function

        Public Function SetFileName(ByVal FileName As String) As Boolean
            _FileName = FileName
        End Function

        Public Function OpenWithDialog() As DialogResult
            Dim Dialog As New OpenFileDialog
            Dim Result As DialogResult

            With Dialog
                .InitialDirectory = My.Application.Info.DirectoryPath & "\Layouts"
                .Filter = "Muxxi DVD Layout Datei (*.mlt)|*.mlt"
            End With

            Result = Dialog.ShowDialog
            If Result = DialogResult.OK Then _FileName = Dialog.FileName

            Return Result
        End Function

        Public Sub Write(ByVal Section As String, ByVal Key As String, ByVal Value As String)
            ' The profile API creates the file, section and key as needed and overwrites an
            ' existing value.
            WritePrivateProfileString(Section, Key, Value, _FileName)
        End Sub

        Public Function Read(ByVal Section As String, ByVal Key As String, ByVal DefValue As String) As String
            Dim objStringBuilder As New StringBuilder(255)

            ' Values longer than 254 characters are cut off, since the buffer holds 255 including
            ' the terminator; a missing key or file yields DefValue.
            GetPrivateProfileString(Section, Key, DefValue, objStringBuilder, 255, _FileName)
            Read = objStringBuilder.ToString
        End Function

    End Class
End Namespace
