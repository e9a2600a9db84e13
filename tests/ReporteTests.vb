Imports AduanaTomaMuestras

''' <summary>The report class reads its embedded definition by position.</summary>
Public Class ReporteTests

    ''' <summary>
    ''' Each property must return the section or parameter with the matching name, which checks the
    ''' positions read from the embedded definition. An unknown parameter name must throw
    ''' ArgumentException.
    ''' </summary>
    <Fact>
    Public Sub SeccionesYParametrosDeLaDefinicion()
        Dim reporte As New CrTomaMuestras
        Assert.Equal("Section1", reporte.Section1.Name)
        Assert.Equal("DetailSection1", reporte.DetailSection1.Name)
        Assert.Equal("Section5", reporte.Section5.Name)
        Assert.Equal("RecintoFiscalizado", reporte.Parameter_RecintoFiscalizado.Name)
        Assert.Equal("patente", reporte.Parameter_patente.Name)
        Assert.Equal("idDocumento", reporte.Parameter_idDocumento.Name)
        Assert.Throws(Of ArgumentException)(Sub() reporte.SetParameterValue("noExiste", "x"))

        Dim cache As New CachedCrTomaMuestras
        Dim primero As CrystalDecisions.CrystalReports.Engine.ReportDocument = cache.CreateReport()
        Assert.IsType(Of CrTomaMuestras)(primero)
        ' CreateReport builds a new CrTomaMuestras on each call, so two calls never return the
        ' same instance.
        Assert.NotSame(primero, cache.CreateReport())
    End Sub

End Class
