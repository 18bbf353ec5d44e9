''' <summary>
''' Works the program's windows as a user would: dialogs shown by ShowDialog are answered once the
''' message loop is idle, and clicks and keys go through the controls' own On... methods.
''' </summary>
Module UiHelpers
    ''' <summary>
    ''' Runs Action on the first open form of type T (that Match takes) once the message loop is
    ''' idle.
    ''' </summary>
    Sub WhenShown(Of T As Form)(ByVal Action As Action(Of T), Optional ByVal Match As Func(Of T, Boolean) = Nothing)
        Dim Handler As EventHandler = Nothing
        Handler = Sub(sender, e)
                      For Each Form As Form In Application.OpenForms
                          If TypeOf Form Is T AndAlso Form.Visible AndAlso (Match Is Nothing OrElse Match(DirectCast(Form, T))) Then
                              RemoveHandler Application.Idle, Handler
                              Action(DirectCast(Form, T))
                              Exit For
                          End If
                      Next
                  End Sub
        AddHandler Application.Idle, Handler
    End Sub

    ''' <summary>
    ''' The common dialog (file, colour, font) whose form is shown next.
    ''' </summary>
    Sub WhenDialogShown(Of T As CommonDialog)(ByVal Action As Action(Of T))
        WhenShown(Of Form)(Sub(Form) Action(DirectCast(Owner(Form), T)), Function(Form) TypeOf Owner(Form) Is T)
    End Sub

    Private Function Owner(ByVal Form As Form) As Object
        Dim Field As Reflection.FieldInfo = Form.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If Field Is Nothing Then Return Nothing
        Return Field.GetValue(Form)
    End Function

    ''' <summary>
    ''' Answers the next file dialog with FileName, as a user who types it and presses Open or Save.
    ''' </summary>
    Sub AnswerFileDialog(ByVal FileName As String)
        WhenDialogShown(Of FileDialog)(Sub(Dialog)
                                           Member(Dialog, "fileNameComboBox").Text = FileName
                                           Invoke(Dialog, "OnClickOpenSaveButton", Nothing, EventArgs.Empty)
                                       End Sub)
    End Sub

    ''' <summary>
    ''' A private field (or the one behind a WithEvents member), looked up along the base types.
    ''' </summary>
    Function Member(ByVal Instance As Object, ByVal Name As String) As Object
        Dim Type As Type = Instance.GetType()
        While Type IsNot Nothing
            For Each FieldName As String In {Name, "_" & Name}
                Dim Field As Reflection.FieldInfo = Type.GetField(FieldName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                If Field IsNot Nothing Then Return Field.GetValue(Instance)
            Next
            Type = Type.BaseType
        End While
        Throw New MissingFieldException(Name)
    End Function

    ''' <summary>
    ''' Calls a protected or private method by name, looked up along the base types.
    ''' </summary>
    Function Invoke(ByVal Instance As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Dim Type As Type = Instance.GetType()
        While Type IsNot Nothing
            For Each Method As Reflection.MethodInfo In Type.GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly)
                If Method.Name = Name AndAlso Method.GetParameters().Length = Args.Length Then Return Method.Invoke(Instance, Args)
            Next
            Type = Type.BaseType
        End While
        Throw New MissingMethodException(Name)
    End Function

    Sub Click(ByVal Control As Control)
        Invoke(Control, "OnClick", EventArgs.Empty)
    End Sub
End Module
