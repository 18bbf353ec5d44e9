Imports System.Runtime.CompilerServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program keeps its settings, queue and log in shared fields and beside the exe, so the tests
''' run one after another.
''' </summary>
Module TestHelpers
    ''' <summary>
    ''' Runs Action on the first open form of type T once the message loop is idle, so a test can
    ''' look at and close a dialog that the program opens with ShowDialog or Application.Run.
    ''' </summary>
    Sub WhenShown(Of T As Form)(ByVal Action As Action(Of T))
        Dim Handler As EventHandler = Nothing
        Handler = Sub(sender, e)
                      For Each Form As Form In Application.OpenForms
                          If TypeOf Form Is T AndAlso Form.Visible Then
                              RemoveHandler Application.Idle, Handler
                              Action(DirectCast(Form, T))
                              Exit For
                          End If
                      Next
                  End Sub
        AddHandler Application.Idle, Handler
    End Sub

    Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "muxxi-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function
End Module
