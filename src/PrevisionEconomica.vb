''' <summary>
''' Loads one store's row of tpv_tiendas, a variable value plus one value per month, into thirteen
''' decimal controls when the form opens. On save it writes all thirteen back and closes the form.
''' Both the read and the write find the row by matching nombre against Mod_Variables.nTienda,
''' escaped by TextoSql.
''' </summary>
Public Class PrevisionEconomica

    Private Sub PrevisionEconomica_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Registro As DataSet
        Dim FilaRead As DataRow

        Registro = Mod_ADO_Utilidades.DATOS_TABLA("SELECT variable, enero,febrero,marzo,abril,mayo,junio,julio,agosto,septiembre,octubre,noviembre,diciembre FROM tpv_tiendas WHERE nombre= '" & TextoSql(Mod_Variables.nTienda) & "'")
        ' If no row matches, the controls keep their designer values.
        If Registro.Tables(0).Rows.Count > 0 Then
            ' If several rows share the name, only the first is shown.
            FilaRead = Registro.Tables(0).Rows.Item(0)
            cVariable.DecimalValue = FilaRead.Item("variable")
            cEnero.DecimalValue = FilaRead.Item("enero")
            cFebrero.DecimalValue = FilaRead.Item("febrero")
            cMarzo.DecimalValue = FilaRead.Item("marzo")
            cAbril.DecimalValue = FilaRead.Item("abril")
            cMayo.DecimalValue = FilaRead.Item("mayo")
            cJunio.DecimalValue = FilaRead.Item("junio")
            cJulio.DecimalValue = FilaRead.Item("julio")
            cAgosto.DecimalValue = FilaRead.Item("agosto")
            cSeptiembre.DecimalValue = FilaRead.Item("septiembre")
            cOctubre.DecimalValue = FilaRead.Item("octubre")
            cNoviembre.DecimalValue = FilaRead.Item("noviembre")
            cDiciembre.DecimalValue = FilaRead.Item("diciembre")
        End If
    End Sub

  
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        ' Each control's DecimalValue is turned into text with CStr and passed through MySqlNumero
        ' before being joined into the statement. The WHERE clause matches every row with that
        ' store name.
        dbCommand.CommandText = "UPDATE tpv_tiendas FIELDS SET variable=" & MySqlNumero(CStr(cVariable.DecimalValue)) & ",enero=" & MySqlNumero(CStr(cEnero.DecimalValue)) & ",febrero=" & MySqlNumero(CStr(cFebrero.DecimalValue)) & "" _
            & ",marzo=" & MySqlNumero(CStr(cMarzo.DecimalValue)) & ",abril=" & MySqlNumero(CStr(cAbril.DecimalValue)) & ",mayo=" & MySqlNumero(CStr(cMayo.DecimalValue)) & ",junio=" & MySqlNumero(CStr(cJunio.DecimalValue)) & "" _
            & ",julio=" & MySqlNumero(CStr(cJulio.DecimalValue)) & ",agosto=" & MySqlNumero(CStr(cAgosto.DecimalValue)) & ",septiembre=" & MySqlNumero(CStr(cSeptiembre.DecimalValue)) & ",octubre=" & MySqlNumero(CStr(cOctubre.DecimalValue)) & "" _
            & ",noviembre=" & MySqlNumero(CStr(cNoviembre.DecimalValue)) & ",diciembre=" & MySqlNumero(CStr(cDiciembre.DecimalValue)) & " WHERE nombre= '" & TextoSql(Mod_Variables.nTienda) & "'"
        dbCommand.ExecuteNonQuery()
        ' Close is reached only if ExecuteNonQuery returns without throwing.
        Me.Close()
    End Sub

    Private Function TextoSql(ByVal valor As String) As String
        ' Backslashes are doubled, then quotes, so O'Neil\ becomes O''Neil\\.
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function
End Class
