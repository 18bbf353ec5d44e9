Namespace UI
''' <summary>
''' The ShowDVDMenu-Form is a Dialog to view a DVDMenu.<br/>
''' It is that simple as you can see. :)
''' </summary>
Public Class ShowDVDMenu

    ''' <summary>
    ''' InitializeComponent creates pbxDVDMenu, so it stays Nothing until this returns.
    ''' </summary>
    Sub New()
        MyBase.New()
        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

End Class
End Namespace
