' Stand-in for the maker's input text box (NnsTextBox.NnsTextBox): a TextBox whose Nns* settings
' restrict what can be typed (digits only, Shift_JIS byte length, number range) and move focus on.
Imports System.ComponentModel
Imports System.Text

Namespace NnsTextBox

    Public Class NnsTextBox
        Inherits TextBox

        Public Enum CHAR_MODE
            NotSet
            None
            ALL
            NoneSingleByte
        End Enum

        Public Enum USE_MODE
            None
            Both
            NUM
            NUMERIC_ONLY
            NumericOnly
        End Enum

        Private Shared ReadOnly mencShift_JIS As Encoding = Encoding.GetEncoding("Shift_JIS")

        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsMode As USE_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsDefault As String = ""
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsFormat As String = ""
        Public Property NnsMaxByte As Integer
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsMsg As String = ""
        Public Property NnsNextFocus As Boolean
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean

        Private ReadOnly Property mblnNumeric As Boolean
            Get
                Return NnsMode = USE_MODE.NUM OrElse NnsMode = USE_MODE.NUMERIC_ONLY OrElse NnsMode = USE_MODE.NumericOnly
            End Get
        End Property

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) Then
                If mblnNumeric AndAlso Not Char.IsDigit(e.KeyChar) AndAlso
                   Not (e.KeyChar = "-"c AndAlso Nnsﾏｲﾅｽ AndAlso Me.SelectionStart = 0) Then
                    e.Handled = True
                End If
                Dim strNew As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, e.KeyChar)
                If NnsMaxByte > 0 AndAlso mencShift_JIS.GetByteCount(strNew) > NnsMaxByte Then
                    e.Handled = True
                End If
            End If
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso NnsNextFocus Then
                Me.Parent.SelectNextControl(Me, True, True, True, True)
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then Me.SelectAll()
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            Dim decValue As Decimal
            NnsErrValue = False
            If NnsExitCheck AndAlso mblnNumeric AndAlso Me.Text.Trim <> "" Then
                If Not Decimal.TryParse(Me.Text, decValue) OrElse decValue < NnsMinValue OrElse decValue > NnsMaxValue Then
                    NnsErrValue = True
                    e.Cancel = True
                End If
            End If
            MyBase.OnValidating(e)
        End Sub

    End Class

End Namespace
