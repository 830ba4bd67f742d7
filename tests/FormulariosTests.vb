' Every form of the program is built with its controls and resources (not disposed: Frm_Main's disposal
' ends the program), and every picture of My.Resources is there.
Public Class FormulariosTests
    <Fact>
    Public Sub CadaFormularioSeConstruyeConSusControlesYRecursos()
        Dim fallos As New List(Of String)
        EnUi(Sub()
                 ' Only concrete Form subclasses with a parameterless constructor can be built by
                 ' Activator, so forms needing arguments are skipped.
                 For Each t As Type In GetType(Frm_Main).Assembly.GetTypes().Where(Function(x) x.IsSubclassOf(GetType(Form)) AndAlso Not x.IsAbstract AndAlso x.GetConstructor(Type.EmptyTypes) IsNot Nothing)
                     Try
                         Activator.CreateInstance(t)
                     Catch ex As Exception
                         ' Activator wraps a constructor's exception in TargetInvocationException,
                         ' so the inner exception's message names the real cause.
                         fallos.Add(t.Name & ": " & If(ex.InnerException, ex).Message)
                     End Try
                 Next
             End Sub)
        ' Failures are gathered rather than thrown, so one run lists every form that fails to
        ' build.
        Assert.Empty(fallos)
    End Sub

    <Fact>
    Public Sub CadaRecursoDelProgramaDevuelveSuValor()
        ' Culture and ResourceManager are the resource class's own plumbing properties, not
        ' resources, so they are left out.
        Dim recursos = GetType(Frm_Main).Assembly.GetType("EVSAZA.My.Resources.Resources").GetProperties(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Where(Function(p) p.PropertyType IsNot GetType(Globalization.CultureInfo) AndAlso p.PropertyType IsNot GetType(Resources.ResourceManager))
        Assert.NotEmpty(recursos)
        ' The properties are static, hence GetValue(Nothing); the names of those returning Nothing
        ' become the failure message.
        Assert.Empty(recursos.Where(Function(p) p.GetValue(Nothing) Is Nothing).Select(Function(p) p.Name))
    End Sub
End Class
