'-------------------------------------------------------------------------------
' Form1.vb
' Contains a demonstration for how to "move" controls
' Note that you can (maybe should) use the anchor property to do some of this
' automatically. This way you program  once and the anchor setting controls
' how it moves automatically.
'-------------------------------------------------------------------------------
Public Class Form1
    'define some constants for margins
    Private Const Margin As Integer = 12
    
    'used to keep track of the next position
    Private CurPos As BtnPos
    Public Enum BtnPos
        Pos1
        Pos2
        Pos3
        Pos4
    End Enum

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Check for Key Modifier for acting on the button (which ever button)
        If (ModifierKeys And Keys.Alt) <> 0 Then
            'move button
            MoveBtnToNextPos()
        Else
            'show message box and otherwise do "normal" button action
            MessageBox.Show("Hi there")
        End If
    End Sub
    'method to move the button to the next position on the form
    Private Sub MoveBtnToNextPos()
        Dim NewLeft As Integer
        Dim NewTop As Integer

        ' CurPos names the corner the button sits in, and each case moves it one step clockwise.
        ' Pos1 is top-left, matching the designer location (12, 12) and Margin 12.
        Select Case CurPos
            Case BtnPos.Pos1
                NewLeft = Me.ClientSize.Width - (Margin + Button1.Width)
                NewTop = Margin
                CurPos = BtnPos.Pos2

            Case BtnPos.Pos2
                NewLeft = Me.ClientSize.Width - (Margin + Button1.Width)
                ' ClientSize leaves out the borders and title bar, so Margin is kept on every side.
                NewTop = Me.ClientSize.Height - (Margin + Button1.Height)
                CurPos = BtnPos.Pos3

            Case BtnPos.Pos3
                NewLeft = Margin
                NewTop = Me.ClientSize.Height - (Margin + Button1.Height)
                CurPos = BtnPos.Pos4
            Case BtnPos.Pos4
                NewLeft = Margin
                NewTop = Margin
                CurPos = BtnPos.Pos1
        End Select

        Button1.Left = NewLeft
        Button1.Top = NewTop
    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first Alt-click then moves the button to top-right.
        CurPos = BtnPos.Pos1
    End Sub
End Class
