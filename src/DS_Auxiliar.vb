''' <summary>
''' Typed DataSet of the form: the samples grid (TomaMuestras) and the vehicles of the report
''' (vehiculos). The catalogue tables RECINTOS and TIPO_UNIDADES are read into it from
''' catalogos\*.xml at run time.
''' </summary>
<System.ComponentModel.DesignerCategory("code")> _
Partial Public Class DS_Auxiliar
    Inherits DataSet

    Private tableTomaMuestras As TomaMuestrasDataTable
    Private tableRelacionVehiculos As DataTable

    Public Sub New()
        MyBase.New("DS_Auxiliar")
        tableTomaMuestras = New TomaMuestrasDataTable
        Tables.Add(tableTomaMuestras)
        tableRelacionVehiculos = New DataTable("vehiculos")
        For Each columna As String In New String() {"placa", "marca", "modelo", "toneladas"}
            tableRelacionVehiculos.Columns.Add(columna)
        Next
        Tables.Add(tableRelacionVehiculos)
    End Sub

    Public ReadOnly Property TomaMuestras() As TomaMuestrasDataTable
        Get
            Return tableTomaMuestras
        End Get
    End Property

    Public ReadOnly Property RelacionVehiculos() As DataTable
        Get
            Return tableRelacionVehiculos
        End Get
    End Property

    ''' <summary>
    ''' The samples: one row per grid row, in the order of the grid band's columns.
    ''' </summary>
    Public Class TomaMuestrasDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("TomaMuestras")
            For Each columna As String In New String() {"Mercancia", "Cantidad", "Lotes", "Pedimento", "Importador", "Motivo", "UM", "nomUM"}
                Columns.Add(columna)
            Next
        End Sub

        Public Function AddTomaMuestrasRow(ByVal Mercancia As String, ByVal Cantidad As String, ByVal Lotes As String, ByVal Pedimento As String, ByVal Importador As String, ByVal Motivo As String, ByVal UM As String, ByVal nomUM As String) As DataRow
            Return Rows.Add(Mercancia, Cantidad, Lotes, Pedimento, Importador, Motivo, UM, nomUM)
        End Function
    End Class
End Class
