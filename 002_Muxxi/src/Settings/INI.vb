' Reads and writes settings in an INI file named after the product in the application's startup
' folder, through the Windows private profile functions.
Namespace Settings
Public Class INI
   Private Declare Function WritePrivateProfileString Lib "kernel32" _
       (ByVal section As String, _
           ByVal key As String, _
           ByVal val As String, _
           ByVal filePath As String) As Long

   Private Declare Function GetPrivateProfileString Lib "kernel32" _
           (ByVal section As String, _
           ByVal key As String, _
           ByVal def As String, _
           ByVal retVal As System.Text.StringBuilder, _
           ByVal size As Int32, _
           ByVal filePath As String) As Int32

   Private Shared FileName As String = String.Format("{0}/{1}.ini", Application.StartupPath, Application.ProductName)

   Public Shared Sub Write(ByVal Section As String, ByVal Key As String, ByVal Value As String)
      WritePrivateProfileString(Section, Key, Value, FileName)
   End Sub

   ''' <summary>
   ''' Returns DefValue when the section or key is missing; the 255-character buffer cuts longer
   ''' values.
   ''' </summary>
   Public Shared Function Read(ByVal Section As String, ByVal Key As String, ByVal DefValue As String) As String
      Dim TempString As New System.Text.StringBuilder(255)
      GetPrivateProfileString(Section, Key, DefValue, TempString, 255, FileName)
      Read = TempString.ToString
   End Function
End Class
End Namespace
