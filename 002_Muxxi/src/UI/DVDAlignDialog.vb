' Dialog for placing a DVD title and a movie block, each with a left X, a right X and a Y spinner,
' plus checkboxes for alignment. The show-title checkbox decides whether the title's position
' controls are enabled, both when the dialog loads and each time the checkbox is toggled. Three
' buttons fill every control with a preset layout. When a left X spinner changes or loses focus,
' its matching right X spinner gets that value as its Minimum and is raised to it if lower, so
' right never sits below left.
Namespace UI
Public Class DVDAlignDialog
  Inherits System.Windows.Forms.Form

  Public Sub New()
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Makes the enabled state match the checkbox's value at load, the same rule the CheckedChanged
  ''' handler applies on each toggle, and sets both right-X minimums from the current left values.
  ''' </summary>
  Private Sub DVDAlignDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    If (Me.cbxShowDVDTitle.Checked = True) Then
      Me.cbxCenterTitle.Enabled = True
      Me.numUpDownYPos.Enabled = True
      Me.numUpDownXPosR.Enabled = True
      Me.LabelYPos.Enabled = True
      Me.numUpDownXPos.Enabled = True
      Me.LabelXPos.Enabled = True
      Me.LabelXPosR.Enabled = True
    Else
      Me.cbxCenterTitle.Enabled = False
      Me.numUpDownXPos.Enabled = False
      Me.numUpDownYPos.Enabled = False
      Me.numUpDownXPosR.Enabled = False
      Me.LabelXPos.Enabled = False
      Me.LabelYPos.Enabled = False
      Me.LabelXPosR.Enabled = False
    End If

    ' Set min value
    Me.SetTitleXPosRValue()
    Me.SetMovieXPosRValue()
  End Sub


  ''' <summary>
  ''' Only the title controls follow this checkbox; the movie controls stay enabled either way.
  ''' </summary>
  Private Sub cbxShowDVDTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxShowDVDTitle.CheckedChanged
    If (Me.cbxShowDVDTitle.Checked = True) Then
      Me.cbxCenterTitle.Enabled = True
      Me.numUpDownYPos.Enabled = True
      Me.numUpDownXPosR.Enabled = True
      Me.LabelYPos.Enabled = True
      Me.numUpDownXPos.Enabled = True
      Me.LabelXPos.Enabled = True
      Me.LabelXPosR.Enabled = True
    Else
      Me.cbxCenterTitle.Enabled = False
      Me.numUpDownXPos.Enabled = False
      Me.numUpDownYPos.Enabled = False
      Me.numUpDownXPosR.Enabled = False
      Me.LabelXPos.Enabled = False
      Me.LabelYPos.Enabled = False
      Me.LabelXPosR.Enabled = False
    End If
  End Sub

  Private Sub numUpDownXPos_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numUpDownXPos.ValueChanged
    Me.SetTitleXPosRValue()
  End Sub

  ''' <summary>
  ''' Runs on leaving as well as on value change, so the right minimum is set again whichever event
  ''' arrives.
  ''' </summary>
  Private Sub numUpDownXPos_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles numUpDownXPos.Leave
    Me.SetTitleXPosRValue()
  End Sub

  Private Sub numUpDownXPosMovie_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numUpDownXPosMovie.ValueChanged
    Me.SetMovieXPosRValue()
  End Sub

  Private Sub numUpDownXPosMovie_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles numUpDownXPosMovie.Leave
    Me.SetMovieXPosRValue()
  End Sub

  Private Sub btnAlignLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlignLeft.Click
    ' Checking this first fires CheckedChanged, which enables the title controls before they are
    ' filled.
    Me.cbxShowDVDTitle.Checked = True

    Me.cbxCenterTitle.CheckState = CheckState.Unchecked
    ' The left X is set before the right X because its ValueChanged lowers the right spinner's
    ' Minimum first. Assigning a right value below the old Minimum would throw an
    ' ArgumentOutOfRangeException.
    Me.numUpDownXPos.Value = 75
    Me.numUpDownXPosR.Value = 720
    Me.numUpDownYPos.Value = 60

    Me.cbxHAlignMovie.CheckState = CheckState.Unchecked
    Me.cbxVAlignMovie.Checked = False
    Me.numUpDownMovieDistance.Value = 30
    Me.numUpDownXPosMovie.Value = 75
    Me.numUpDownXPosMovieR.Value = 720
    Me.numUpDownYPosMovie.Value = 160
  End Sub

  Private Sub btnAlignCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlignCenter.Click
    Me.cbxShowDVDTitle.Checked = True

    Me.cbxCenterTitle.CheckState = CheckState.Checked
    Me.numUpDownXPos.Value = 1
    Me.numUpDownXPosR.Value = 720
    Me.numUpDownYPos.Value = 60

    Me.cbxHAlignMovie.CheckState = CheckState.Checked
    Me.cbxVAlignMovie.Checked = True
    Me.numUpDownMovieDistance.Value = 30
    Me.numUpDownXPosMovie.Value = 1
    Me.numUpDownXPosMovieR.Value = 720
    ' With vertical movie alignment checked, the movie Y is set to 1 rather than 160 as in the
    ' other presets.
    Me.numUpDownYPosMovie.Value = 1
  End Sub

  Private Sub btnAlignRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlignRight.Click
    Me.cbxShowDVDTitle.Checked = True

    ' Indeterminate is the third checkbox state, and it marks this preset apart from the left
    ' (unchecked) and center (checked) presets.
    Me.cbxCenterTitle.CheckState = CheckState.Indeterminate
    Me.numUpDownXPos.Value = 10
    Me.numUpDownXPosR.Value = 620
    Me.numUpDownYPos.Value = 60

    Me.cbxHAlignMovie.CheckState = CheckState.Indeterminate
    Me.cbxVAlignMovie.Checked = False
    Me.numUpDownMovieDistance.Value = 30
    Me.numUpDownXPosMovie.Value = 10
    Me.numUpDownXPosMovieR.Value = 620
    Me.numUpDownYPosMovie.Value = 160
  End Sub

  ''' <summary>
  ''' Helper method to set the minimum value of title X-pos R.
  ''' </summary>
  Private Sub SetTitleXPosRValue()
    ' set minimum value to X Pos
    Me.numUpDownXPosR.Minimum = Me.numUpDownXPos.Value

    ' Adjust the value if needed
    If (Me.numUpDownXPos.Value > Me.numUpDownXPosR.Value) Then
      ' Example: with left X at 300 and right X at 250, the Minimum becomes 300 and the right X is
      ' set to 300.
      Me.numUpDownXPosR.Value = Me.numUpDownXPos.Value
    End If
  End Sub

  ''' <summary>
  ''' Helper method to set the minimum value of movie X-pos R.
  ''' </summary>
  Private Sub SetMovieXPosRValue()
    ' set minimum value to X Pos
    Me.numUpDownXPosMovieR.Minimum = Me.numUpDownXPosMovie.Value

    ' Adjust the value if needed
    If (Me.numUpDownXPosMovie.Value > Me.numUpDownXPosMovieR.Value) Then
      ' Same rule as for the title: with movie left X at 400 and right X at 380, the right X
      ' becomes 400.
      Me.numUpDownXPosMovieR.Value = Me.numUpDownXPosMovie.Value
    End If
  End Sub
End Class
End Namespace
