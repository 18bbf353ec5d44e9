''' <summary>
''' Dialog that fills its caption and labels from the application's assembly information when it
''' loads, closes itself on OK, and starts a separate process to open the license page.
''' </summary>
Public Class AboutDialog

    Public Sub New()
        ' constructor
        MyBase.New()
        InitializeComponent()      'Wichtig: Wird für jedes Formular benötigt !!
    End Sub

    Private Sub AboutDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' show information to user
        Me.Text = String.Format("Info über {0}", My.Application.Info.Title)
        Me.labelProduct.Text = My.Application.Info.ProductName

        Me.labelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString())
        Me.labelCopyright.Text = My.Application.Info.Copyright
    End Sub

    ' close dialog after click ok button
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        Me.Close()
    End Sub

    Private Sub LicenseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseButton.Click
        Dim Info As New Process
        Info.StartInfo.FileName = "iexplore.exe"
        Info.StartInfo.Arguments = "http://www.gnu.org/copyleft/gpl.html"
        Info.Start()
    End Sub
End Class
