' Stand-in for the maker's function-key panel control (cntFkeyPanel.cntFkeyPanel): twelve F-key
' buttons over slots 1-12 and a Shift layer over slots 13-24, a message line and a progress bar.
Namespace cntFkeyPanel

    Public Class cntFkeyPanel
        Inherits UserControl

        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        Public mcntFPstrMsg As String = ""
        ' 0 the maximum, 1 the value of the progress bar.
        Public mcntFPintPbar(1) As Integer

        Public Event cntFkey_Down(ByVal e As Integer)
        Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)

        Private mbtnKey(12) As Button
        Private mlblMsg As Label
        Private mpbrBar As ProgressBar
        ' 0 while slots 1-12 are shown, 12 while the Shift layer is shown.
        Private mintLayer As Integer

        Public Sub mcntFP_Init()
            Dim intI As Integer
            Me.Controls.Clear()
            For intI = 0 To 24
                mcntFPintF_FUNC(intI) = False
                mcntFPstrL_NAME(intI) = ""
                mcntFPstrB_NAME(intI) = ""
                mcntFPcolBColor(intI) = SystemColors.Control
                mcntFPcolFColor(intI) = SystemColors.ControlText
            Next
            mlblMsg = New Label With {.AutoSize = False, .ForeColor = Color.Blue, .TextAlign = ContentAlignment.MiddleLeft}
            mlblMsg.SetBounds(4, 2, 700, 22)
            mpbrBar = New ProgressBar
            mpbrBar.SetBounds(710, 4, 296, 18)
            Me.Controls.Add(mlblMsg)
            Me.Controls.Add(mpbrBar)
            For intI = 1 To 12
                mbtnKey(intI) = New Button With {.Tag = intI, .Font = New Font("MS UI Gothic", 10.0!)}
                mbtnKey(intI).SetBounds(4 + (intI - 1) * 84, 26, 80, 56)
                AddHandler mbtnKey(intI).Click, AddressOf subKey_Click
                AddHandler mbtnKey(intI).MouseEnter, AddressOf subKey_MouseEnter
                AddHandler mbtnKey(intI).MouseLeave, AddressOf subKey_MouseLeave
                Me.Controls.Add(mbtnKey(intI))
            Next
            mintLayer = 0
        End Sub

        ' 1 shows slots 1-12, 2 the Shift layer 13-24, 5 the message, 6 the progress bar.
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Dim intI As Integer
            If mlblMsg Is Nothing Then mcntFP_Init()
            Select Case intMode
                Case 1, 2
                    mintLayer = If(intMode = 2, 12, 0)
                    For intI = 1 To 12
                        With mbtnKey(intI)
                            .Text = mcntFPstrL_NAME(intI + mintLayer) & vbCrLf & mcntFPstrB_NAME(intI + mintLayer)
                            .Enabled = mcntFPintF_FUNC(intI + mintLayer)
                            .BackColor = If(.Enabled, mcntFPcolBColor(intI + mintLayer), SystemColors.Control)
                            .ForeColor = mcntFPcolFColor(intI + mintLayer)
                        End With
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                    mlblMsg.Refresh()
                Case 6
                    mpbrBar.Maximum = Math.Max(mcntFPintPbar(0), 0)
                    mpbrBar.Value = Math.Min(Math.Max(mcntFPintPbar(1), 0), mpbrBar.Maximum)
                    mpbrBar.Refresh()
            End Select
        End Sub

        ' Key n (1-12) as pressed on the keyboard; raises the slot shown on it when it is enabled.
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If intKey < 1 Or intKey > 12 Then Exit Sub
            If mcntFPintF_FUNC(intKey + mintLayer) Then
                RaiseEvent cntFkey_Down(intKey + mintLayer)
            End If
        End Sub

        Public Sub cntsubFP_Focus(ByVal intKey As Integer)
            If intKey > 12 Then intKey -= 12
            mbtnKey(intKey).Focus()
        End Sub

        Private Sub subKey_Click(ByVal sender As Object, ByVal e As EventArgs)
            cntFkey_Down_Chk(CInt(DirectCast(sender, Button).Tag))
        End Sub

        Private Sub subKey_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(True, CInt(DirectCast(sender, Button).Tag) + mintLayer)
        End Sub

        Private Sub subKey_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent cntFkey_Mouse(False, CInt(DirectCast(sender, Button).Tag) + mintLayer)
        End Sub

    End Class

End Namespace
