' Stand-in for the maker's header panel control (cntHaedPanel.cntHeadPanel): the strip at the top
' of each screen that shows the title, program id, version, store, terminal and staff.
Namespace cntHaedPanel

    Public Class cntHeadPanel
        Inherits UserControl

        ' 0 title, 1 program id, 2 version, 3-4 store, 5-6 terminal, 7-8 staff code, 9 staff name.
        Public mcntHP_NAME(9) As String
        Private mlblName(9) As Label

        Public Sub mcntHP_Init()
            Dim intI As Integer
            Me.Controls.Clear()
            Me.BackColor = Color.Navy
            For intI = 0 To 9
                mcntHP_NAME(intI) = ""
                mlblName(intI) = New Label With {.ForeColor = Color.White, .BackColor = Color.Transparent,
                                                 .AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft,
                                                 .Font = New Font("MS UI Gothic", 12.0!)}
                Me.Controls.Add(mlblName(intI))
            Next
            mlblName(0).Font = New Font("MS UI Gothic", 20.0!, FontStyle.Bold)
            mlblName(0).SetBounds(8, 8, 520, 40)
            mlblName(1).SetBounds(540, 8, 120, 20)
            mlblName(2).SetBounds(540, 30, 120, 20)
            mlblName(3).SetBounds(680, 8, 90, 20)
            mlblName(4).SetBounds(770, 8, 60, 20)
            mlblName(5).SetBounds(840, 8, 90, 20)
            mlblName(6).SetBounds(930, 8, 70, 20)
            mlblName(7).SetBounds(680, 34, 90, 20)
            mlblName(8).SetBounds(770, 34, 60, 20)
            mlblName(9).SetBounds(830, 34, 180, 20)
        End Sub

        Public Sub mcntHP_Disp()
            Dim intI As Integer
            If mlblName(0) Is Nothing Then mcntHP_Init()
            For intI = 0 To 9
                mlblName(intI).Text = mcntHP_NAME(intI)
            Next
            Me.Refresh()
        End Sub

    End Class

End Namespace
