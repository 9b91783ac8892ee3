Imports System.Data.SqlClient
''' <summary>
''' Costo de un básico: suma aVol * aPan de sus renglones en vwCdx (costo de la producción completa,
''' sin % de pérdida ni factor de rendimiento; cada llamador divide entre su Fr de OpeBas).
''' Usa su propia conexión a BDOpe, no muestra mensajes y deja el costo en 0 si algo falla.
''' </summary>
Public Class claseCostoBasico

    Private strClaveBasico As String = ""
    Private decCostoBasico As Decimal

    Public Property ClaveBasico() As String
        Get
            Return strClaveBasico
        End Get
        Set(ByVal Value As String)
            strClaveBasico = Value
        End Set
    End Property

    Public ReadOnly Property CostoBasico() As Decimal
        Get
            Return decCostoBasico
        End Get
    End Property

    Public Sub Calcular_CostoBasico()
        Dim cnnBDOpeCdx As New SqlConnection
        Dim dapCdx As New SqlDataAdapter
        Dim dasCdx As New DataSet
        Dim dr1 As DataRow
        decCostoBasico = 0
        If strClaveBasico Is Nothing OrElse strClaveBasico.Trim = "" Then Exit Sub
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            dapCdx.SelectCommand = New SqlCommand("SELECT * FROM vwCdx WHERE aCve = @Cve", cnnBDOpeCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", strClaveBasico.Trim)
            dapCdx.Fill(dasCdx, "tblCdxBas")
            For Each dr1 In dasCdx.Tables("tblCdxBas").Rows
                ' Los renglones con volumen o precio nulo no suman.
                If Not IsDBNull(dr1("aVol")) AndAlso Not IsDBNull(dr1("aPan")) Then
                    decCostoBasico = decCostoBasico + dr1("aVol") * dr1("aPan")
                End If
            Next
        Catch ex As Exception
            decCostoBasico = 0
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

End Class
