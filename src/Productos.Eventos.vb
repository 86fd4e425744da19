' Handles keyboard and focus behaviour of the product form's input controls. asignarEventos
' attaches shared handlers to the text boxes in m_TextBoxExt and m_CurrencyTextBox, and each
' handler uses the sender's position in its collection to decide what to do. Pressing Enter moves
' focus along a fixed chain of fields. Leaving the first text box loads a record through
' Leer_Registro, and leaving the second currency box recalculates the margin from a VAT-inclusive
' price. Closing the form clears the fields and the four combo box lists.
Option Explicit On

Partial Public Class Productos
    Inherits System.Windows.Forms.Form

    Private Sub asignarEventos()
        For Each myTextBox As TextBox In m_TextBoxExt
            AddHandler myTextBox.Enter, AddressOf TextBoxExt_Enter                     ' To select text in all controls when they receive the focus.
            AddHandler myTextBox.KeyPress, AddressOf TextBoxExt_KeyPress
            AddHandler myTextBox.Leave, AddressOf TextBoxExt_Leave
            AddHandler myTextBox.Enter, AddressOf control_Enter
        Next
        For Each myTextBox As TextBox In m_CurrencyTextBox
            AddHandler myTextBox.Enter, AddressOf CTextBoxExt_Enter                     ' To select text in all controls when they receive the focus.
            AddHandler myTextBox.KeyPress, AddressOf CTextBoxExt_KeyPress
            AddHandler myTextBox.Leave, AddressOf cTextBoxExt_Leave
            AddHandler myTextBox.Enter, AddressOf control_Enter
        Next
    End Sub

    Private Sub control_Enter(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctrl = TryCast(sender, Control)
    End Sub

    Private Sub TextBoxExt_Enter(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender's position in m_TextBoxExt picks the box whose whole text gets selected.
        Dim i As Integer = m_TextBoxExt.Index(sender)
        m_TextBoxExt.Item(i).SelectAll()
    End Sub

    Private Sub CTextBoxExt_Enter(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer = m_CurrencyTextBox.Index(sender)
        m_CurrencyTextBox.Item(i).SelectAll()
    End Sub

    Private Sub TextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' A dollar sign is replaced by the null character, so it never reaches these boxes, and
        ' the Enter check below is skipped.
        If CStr(e.KeyChar) = "$" Then e.KeyChar = vbNullChar : Exit Sub

        Dim i As Integer = m_TextBoxExt.Index(sender)

        ' Enter is marked handled for every box in the collection, but only the box at position 0
        ' moves focus on, to TextBoxExt_14.
        If e.KeyChar = Chr(13) Then
            Select Case i
                Case 0
                    TextBoxExt_14.Focus()
                    TextBoxExt_14.SelectAll()
            End Select
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxExt_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Try

            Dim i As Integer = m_TextBoxExt.Index(sender)

            Select Case i
                Case 0
                    ' Leaving the first box loads the record keyed by its text and then sends
                    ' focus to TextBoxExt_14. Any failure in the lookup is shown in a message box
                    ' instead of propagating.
                    Leer_Registro(TextBoxExt_00.Text)
                    TextBoxExt_14.Focus()
                    TextBoxExt_14.SelectAll()
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub CTextBoxExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim i As Integer = m_CurrencyTextBox.Index(sender)
        If e.KeyChar = Chr(13) Then
            ' Position 0 goes to PercentTextBox_00, whose own handler continues to
            ' CurrencyTextBox_01. Position 1 goes to CurrencyTextBox_02.
            Select Case i
                Case 0
                    PercentTextBox_00.Focus()
                    PercentTextBox_00.SelectAll()
                Case 1
                    CurrencyTextBox_02.Focus()
                    CurrencyTextBox_02.SelectAll()
            End Select
            e.Handled = True
        End If
    End Sub

    Private Sub cTextBoxExt_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim i As Integer = m_CurrencyTextBox.Index(sender)
            Select Case i
                Case 0
                Case 1
                    ' Both values must be nonzero. The check on CurrencyTextBox_00 also guards the
                    ' division in the percentage below.
                    If CurrencyTextBox_00.DecimalValue <> 0 And CurrencyTextBox_01.DecimalValue <> 0 Then
                        Dim Con_IVA As Double
                        Dim Sin_IVA As Double
                        Con_IVA = CurrencyTextBox_01.DecimalValue
                        ' Removes VAT using the rate TxcIVA holds for the selected VAT type. For
                        ' example, a price of 121 at rate 21 gives 121 / 1.21 = 100. With 80 in
                        ' CurrencyTextBox_00, CurrencyTextBox_04 becomes 20 and the percentage
                        ' becomes 20 * 100 / 80 = 25.
                        Sin_IVA = Con_IVA / (1 + (TxcIVA(cbTipoIVA.SelectedIndex) / 100))
                        CurrencyTextBox_04.DecimalValue = Sin_IVA - CurrencyTextBox_00.DecimalValue
                        PercentTextBox_00.PercentValue = CDbl((CurrencyTextBox_04.DecimalValue * 100) / CurrencyTextBox_00.DecimalValue)
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TextBoxExt_01_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExt_01.TextChanged
        ' Marks the form as changed. In this file, only edits to this box set the flag.
        blnHayCambios = True
    End Sub

    Private Sub PercentTextBox_00_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PercentTextBox_00.KeyPress
        If e.KeyChar = Chr(13) Then
            CurrencyTextBox_01.Focus()
            CurrencyTextBox_01.SelectAll()
            e.Handled = True
        End If
    End Sub

    Private Sub cbFamilia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbFamilia.KeyPress
        ' Enter moves from family to supplier and then to IntegerTextBox_00, and the key itself is
        ' suppressed.
        If e.KeyChar = Chr(13) Then
            cbProveedor.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub cbProveedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbProveedor.KeyPress
        If e.KeyChar = Chr(13) Then
            IntegerTextBox_00.Focus()
            e.Handled = True
        End If
    End Sub


    Private Sub Productos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The fields and the four combo lists are emptied on close, so a reshown instance starts
        ' with empty lists.
        Limpiar_Campos()
        cbFamilia.Items.Clear()
        cbProveedor.Items.Clear()
        cbTipoIVA.Items.Clear()
        cbMarcas.Items.Clear()
    End Sub

End Class
