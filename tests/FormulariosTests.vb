' Recursos de los formularios: cada formulario del programa se crea y se muestra con sus imágenes e iconos.
Public Class FormulariosTests

    <Fact>
    Public Sub CadaFormularioSeCreaYSeMuestraConSusRecursos()
        BaseLimpia()
        Dim fallos As New List(Of String)
        For Each t In GetType(LorroRex.frmCaratula).Assembly.GetTypes().Where(Function(x) x.IsSubclassOf(GetType(Form)) AndAlso Not x.IsAbstract)
            Try
                Responder(CType(Sub(f) Entrar(f, "Administrador", "admin"), Action(Of Form)))
                EnInterfaz(Sub() CType(Activator.CreateInstance(t), Form).Show())
            Catch ex As Exception
                fallos.Add(t.Name & ": " & ex.Message)
            End Try
        Next
        Assert.Empty(fallos)
    End Sub

End Class
