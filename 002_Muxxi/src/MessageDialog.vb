' Shows a modal message box whose size, icon and buttons are built at run time. Each shorter Show
' overload funnels into the five-argument one, filling in no icon, no SameAnswer check box and the
' program name from Settings as the caption. That overload creates a fresh Dialog and stores it in
' the shared MsgDialog. It then lays the dialog out with PaintDialog, shows it modally and returns
' the Result set by the clicked button. Because MsgDialog is shared and replaced on each call,
' ShowAgain reports the check box of the most recent dialog only.
Partial Public Class MessageDialog

#Region "Show"
    Public Shared Function Show(ByVal Message As String, ByVal Buttons As MessageButtonEnum) As MessageResultEnum
        Return Show(Message, Buttons, MessageIconEnum.None)
    End Function

    Public Shared Function Show(ByVal Message As String, ByVal Buttons As MessageButtonEnum, _
    ByVal MessageIcon As MessageIconEnum) As MessageResultEnum
        Return Show(Message, Buttons, MessageIcon, False)
    End Function

    Public Shared Function Show(ByVal Message As String, ByVal Buttons As MessageButtonEnum, _
    ByVal MessageIcon As MessageIconEnum, ByVal SameAnswer As Boolean) As MessageResultEnum
        Return Show(Message, Settings.Programm.Name, Buttons, MessageIcon, SameAnswer)
    End Function

    Public Shared Function Show(ByVal Message As String, ByVal Caption As String, ByVal Buttons As MessageButtonEnum, _
    ByVal MessageIcon As MessageIconEnum, ByVal SameAnswer As Boolean) As MessageResultEnum
        MsgDialog = New Dialog
        MsgDialog.PaintDialog(Message, Caption, Buttons, MessageIcon, SameAnswer)

        ' ShowDialog blocks until the form closes; closing it without a button leaves Result at
        ' its default enum value.
        MsgDialog.ShowDialog()

        Return MsgDialog.Result
    End Function
#End Region

    ''' <summary>
    ''' Throws NullReferenceException if read before any Show call, because MsgDialog is still
    ''' Nothing.
    ''' </summary>
    Public Shared ReadOnly Property ShowAgain() As Boolean
        Get
            Return MsgDialog.cbxSameAnswer.Checked
        End Get
    End Property

#Region "Dialog"
    Partial Private Class Dialog

        Public Sub New()
            InitializeComponent()
        End Sub

        Private Property Caption() As String
            Get
                Return Me.Text
            End Get
            Set(ByVal Var As String)
                Me.Text = Var
            End Set
        End Property

        Private Property Message() As String
            Get
                Return lblText.Text
            End Get
            Set(ByVal Var As String)
                lblText.Text = Var
            End Set
        End Property

        ''' <summary>
        ''' Must run before ShowDialog. It sets ClientSize and VDistance before adding buttons,
        ''' because AddButton places each button from those two values.
        ''' </summary>
        Public Sub PaintDialog(ByVal Message As String, ByVal Caption As String, ByVal MessageButtons As MessageButtonEnum, _
                            ByVal MessageIcon As MessageIconEnum, ByVal SameAnswer As Boolean)
            cbxSameAnswer.Checked = False
            Me.Message = Message
            Me.Caption = Caption
            Dim Graphics As System.Drawing.Graphics = Me.CreateGraphics
            Dim Size As System.Drawing.SizeF
            Dim Height, Width As Short

            ' Measures with the form's own Graphics and the label font, then sizes the label one
            ' pixel larger each way so the text is not clipped.
            Size = Graphics.MeasureString(Message, lblText.Font)
            Graphics.Dispose()
            lblText.Size = New Drawing.Size(Size.Width + 1, Size.Height + 1)

            ' Example: text measuring 200 by 26 gives a width of 232 and a height of 81; the
            ' Single values are rounded into Short.
            Width = Size.Width + 32
            Height = Size.Height + 55

            ' VDistance is both the extra height here and, in AddButton, the gap below the
            ' buttons. With the example above, the check box sits at y 81 and the height becomes
            ' 105.
            Select Case SameAnswer
                Case False
                    VDistance = 11
                    cbxSameAnswer.Visible = False
                Case True
                    VDistance = 24
                    cbxSameAnswer.Visible = True
                    cbxSameAnswer.Location = New Drawing.Point(16, Height)
            End Select
            Height += VDistance

            ' Each icon adds 48 pixels of width for the picture, e.g. 232 becomes 280. With None,
            ' the label moves to the top-left margin and the picture box is hidden; otherwise the
            ' label keeps its designer position.
            Select Case MessageIcon
                Case MessageIconEnum.None
                    lblText.Location = New Drawing.Point(16, 16)
                    Picture.Visible = False
                Case MessageIconEnum.Exclamation
                    Picture.Image = Exclamation
                    Width += 48
                Case MessageIconEnum.Information
                    Picture.Image = Information
                    Width += 48
                Case MessageIconEnum.Question
                    Picture.Image = Question
                    Width += 48
                Case MessageIconEnum.Stop
                    Picture.Image = [Stop]
                    Width += 48
            End Select
            Me.ClientSize = New Drawing.Size(Width, Height)

            ' Buttons are added left to right in the order listed; a value not matched here adds
            ' no buttons.
            Select Case MessageButtons
                Case MessageButtonEnum.OneMany
                    Me.AddButton(MessageResultEnum.One)
                    Me.AddButton(MessageResultEnum.Many)

                Case MessageButtonEnum.AddOneMany
                    Me.AddButton(MessageResultEnum.Add)
                    Me.AddButton(MessageResultEnum.One)
                    Me.AddButton(MessageResultEnum.Many)

                Case MessageButtonEnum.AddOne
                    Me.AddButton(MessageResultEnum.Add)
                    Me.AddButton(MessageResultEnum.One)

                Case MessageButtonEnum.OK
                    Me.AddButton(MessageResultEnum.OK)

                Case MessageButtonEnum.OkCancel
                    Me.AddButton(MessageResultEnum.OK)
                    Me.AddButton(MessageResultEnum.Cancel)

                Case MessageButtonEnum.AllVideo
                    Me.AddButton(MessageResultEnum.All)
                    Me.AddButton(MessageResultEnum.Video)

            End Select
        End Sub

#Region "Buttons hinzufügen"
        ''' <summary>
        ''' Every call re-centres all buttons added so far, so the final layout is the one computed
        ''' by the last call.
        ''' </summary>
        Private Sub AddButton(ByVal ClickResult As MessageResultEnum)
            Dim cmdButton As New MessageButton

            With cmdButton
                .Size = New Drawing.Size(ButtonWidth, ButtonHeight)
                .ClickResult = ClickResult
            End With

            ' Binds to MessageButton's own Click event, which carries the result, and not to the
            ' base Control.Click.
            AddHandler cmdButton.Click, AddressOf MessageButton_Click

            Buttons.Add(cmdButton)
            Me.Controls.Add(cmdButton)

            Dim Count As Short = Buttons.Count
            Dim Left As Short, Top As Short

            ' Centres the row, since n buttons take n*75 plus (n-1)*6 pixels. Example with two
            ' buttons and width 280: 140 - (75 + 3) = 62, so the buttons land at 62 and 143 and
            ' the row ends at 218, centred on 140. With height 105 and VDistance 24, Top is 58.
            Left = Me.ClientSize.Width / 2 - (ButtonWidth * (Count / 2) + (HDistance * ((Count / 2) - 0.5)))
            Top = Me.ClientSize.Height - ButtonHeight - VDistance

            For Each cmdButton2 As Windows.Forms.Button In Buttons
                ' Position in the ArrayList decides the column, so the order of addition is the
                ' order on screen.
                cmdButton2.Location = New Drawing.Point((Left) + ((ButtonWidth + HDistance) * Buttons.IndexOf(cmdButton2)), Top)
            Next
        End Sub

        ''' <summary>
        ''' Storing Result before Close lets Show read it once ShowDialog returns.
        ''' </summary>
        Private Sub MessageButton_Click(ByVal ClickResult As MessageResultEnum)
            Result = ClickResult
            Me.Close()
        End Sub

        Private Class MessageButton
            Inherits System.Windows.Forms.Button

            Public Event Click(ByVal Result As MessageResultEnum)

            ''' <summary>
            ''' Forwards the base click as the derived Click event, carrying this button's
            ''' ClickResult.
            ''' </summary>
            Private Sub MyBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
                RaiseEvent Click(ClickResult)
            End Sub

#Region "ClickResult"
            Public Sub New()
                Me.FlatStyle = FlatStyle.System
            End Sub

            Private _clickresult As MessageResultEnum

            Public Property ClickResult() As MessageResultEnum
                Get
                    Return _clickresult
                End Get

                Set(ByVal value As MessageResultEnum)
                    ' Sets the German caption for the result; a value not listed keeps the current
                    ' text.
                    _clickresult = value
                    Select Case value
                        Case MessageResultEnum.Add
                            Me.Text = "Hinzufügen"
                        Case MessageResultEnum.All
                            Me.Text = "Alle"
                        Case MessageResultEnum.Cancel
                            Me.Text = "Abbrechen"
                        Case MessageResultEnum.Many
                            Me.Text = "Mehrere Neu"
                        Case MessageResultEnum.None
                            Me.Text = String.Empty
                        Case MessageResultEnum.OK
                            Me.Text = "OK"
                        Case MessageResultEnum.One
                            Me.Text = "Eines Neu"
                        Case MessageResultEnum.Video
                            Me.Text = "Nur Video"
                    End Select
                End Set
            End Property
#End Region

        End Class

        ''' <summary>
        ''' Loaded from embedded resources located through the namespace of Main, once per Dialog
        ''' instance.
        ''' </summary>
        Private Exclamation As New Drawing.Bitmap(GetType(Main), "Exclamation32x32.png")
        Private Information As New Drawing.Bitmap(GetType(Main), "Information32x32.png")
        Private Question As New Drawing.Bitmap(GetType(Main), "Question32x32.png")
        Private [Stop] As New Drawing.Bitmap(GetType(Main), "Stop32x32.png")
        Public Result As MessageResultEnum
#End Region

#Region "Variablen"
        Private Buttons As New ArrayList
        Private HDistance As Short = 6
        Private VDistance As Short = 11
        Private ButtonHeight As Short = 23
        Private ButtonWidth As Short = 75
        Private SameAnswer As Boolean
        Private MessageIcon As MessageIconEnum
        Private MessageButtons As MessageButtonEnum
#End Region

    End Class
#End Region

    Private Shared MsgDialog As Dialog
End Class
