''' <summary>
''' Variables globales del módulo de auditoría, el arranque del programa y el registro de seguridad.
''' </summary>
Public Module modGlobales

    ' Conexión, licencia y empresa (archivo de configuración)
    Public modSvrSql, modPswSql, modClaveLicencia, modAno As String
    ''' <summary>
    ''' Database names made by Leer_Configuracion from the licence key and the year, as
    ''' prefix_licence_year.
    ''' </summary>
    Public modstrBDANV, modstrBDOpe, modstrBDCnt As String
    ''' <summary>
    ''' Full SQL Server connection strings for the three databases above, built by Cadena_Conexion
    ''' from the server and password settings.
    ''' </summary>
    Public modstrcnnBDANV, modstrcnnBDOpe, modstrcnnBDCnt As String
    Public modNombreEmpresa, modClaveLoc, modNombreLoc As String
    Public modPathImag, modPathRecetas, modPathUrl As String
    Public modPathVenta, modPathVenta2, modPathVentaRes, modPathVentaRes2, modPathVentaStd, modPathVentaStd2 As String
    Public modVecPrm, modVecRep, modOpciones, modForRep As String
    Public modRepRec As Integer

    ' Seguridad
    Public strTipo As String
    Public strActividad As String

    ' Reportes
    Public modRep, modTipRep, modStaRep, modTip, modTipCom, modTipIns, modExh, modAc, modBalRes, modDia As Integer
    Public modDataView As DataView
    Public modStrFiltro, modStrSort, modstrFactura As String
    Public modFec1, modFec2, modFechaIni, modFechaFin, modFechas, modFecImp, modFecSta, modFecVta As String
    Public modDiaSem, modDias, modMes, modMesOpe, modNomMes, modPeriodo, modRepP As String
    Public modTit, modTitRep, modTitRep2, modFiltro, modFiltros, modEncabezado, modMarTip, modCanImp, modMsgVta As String
    Public modGrupo, modNombreGrupo, modGpo, modNomGpo, modGpoSel, modSel, modNomSel, modClasif, modTip2, modAlmacen, modConcepto As String
    Public modAju, modPorc, modVnc, modIvaVnc, modNetVnc, modTotCob, modVtaBruta, modVtaNeta As Decimal

    ' Costo de venta y catálogo de plus (reportes 50, 63-70)
    Public mZro As Integer
    Public mdecInvIni, mdecCom, mdecInvFin, mdecFac, mdecCto, mdecCtoFac, mdecPor, mdecPorFac As Decimal
    Public mstrPor, mstrPorFac, mMsgVta, mMsgCtoVtaFac, mFilGpo, mFilAlm As String
    Public mSup, mCat, mSub, mPlu As String

    ' Claves devueltas por las consultas
    Public modClave, modNol, modNoc As String
    Public modClaveAlm, modClaveBas, modClaveCli, modClaveCnt, modClaveGpo, modClaveIns, modClaveNom, modClavePrv, modClaveRec, modClaveSel, modClaveUco As String
    Public modNomCta As String
    Public modImagen As Image
    Public modstrImagen As String

    ' Parámetros de operación y contabilidad
    Public modDecUsoHer, modDecInd, modDecIva, modPctoMin, modPctoMax, modTca As Decimal
    Public modIvaInc, modVecCom, modVecFac, modVecSup, modVecAud, modVecCnt, modMon, modStaCnx As String
    Public modAdu, modAlmCom, modAlmVta, modCtaComPrv, modNomComPrv, modCtaIva, modNomCtaIva, modTipo As String
    Public modCiu, modCol, modDom, modRfc, modFolDg, modFolMa, modIva, modConVta, modCtaAju, modCtaContab, modCtaRes, modExhPol, modPolCheck As String
    Public modResIng, modResCto, modResGto, modResRes As String

    ' Inventarios y compras anuales (IVA de OpePrm)
    Public mIva0, mIva1, mIva2, mIva3 As Decimal

    ' Contabilidad (CntPrm: selección de carpetas de venta)
    Public strSelCarp As String

    ' Auditoría de recetas
    Public modAli, modBeb, modBas, modInsEq, modInsMo, modInsMp, modInsTot, modRecMax, modRecMc, modRecMin, modRecPv, modRecVer, modTotRec, modTotPlus, modPlus As Integer

    ''' <summary>Arranque: lee la configuración y abre el menú principal.</summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        ' Configuration has to be read first: it builds modstrcnnBDOpe, and Leer_Parametros opens
        ' its connection with that string, so reversing these calls would open with an empty
        ' connection string.
        Leer_Configuracion(IO.Path.Combine(Application.StartupPath, "GarvaNor.ini"))
        Leer_Parametros()
        Application.Run(New frmAud_Menu)
    End Sub

    ''' <summary>Lee el archivo de configuración (clave=valor) y arma las cadenas de conexión.</summary>
    Public Sub Leer_Configuracion(ByVal strArchivo As String)
        ' Keys are compared case-insensitively, so a line "servidor=X" still answers
        ' Cfg("Servidor").
        Dim colCfg As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each strLinea As String In IO.File.ReadAllLines(strArchivo)
            ' The split is at the first '=', so a value may itself contain '='; for "PasswordSql =
            ' a=b" the key is "PasswordSql" and the value is "a=b".
            Dim intPos As Integer = strLinea.IndexOf("="c)
            ' Lines with no '=' or starting with '=' (intPos is -1 or 0) and lines starting with
            ' ';' are skipped; if a key repeats, the later line wins.
            If intPos > 0 AndAlso Not strLinea.StartsWith(";") Then colCfg(strLinea.Substring(0, intPos).Trim) = strLinea.Substring(intPos + 1).Trim
        Next
        ' A key that is missing from the file yields an empty string, never an exception.
        Dim Cfg = Function(strClave As String) If(colCfg.ContainsKey(strClave), colCfg(strClave), "")
        modSvrSql = Cfg("Servidor")
        modPswSql = Cfg("PasswordSql")
        modClaveLicencia = Cfg("Licencia")
        modAno = Cfg("Ano")
        modNombreEmpresa = Cfg("Empresa")
        modClaveLoc = Cfg("Localizacion")
        modNombreLoc = Cfg("NombreLocalizacion")
        modPathImag = Cfg("PathImag")
        modPathRecetas = Cfg("PathRecetas")
        modPathVentaRes = Cfg("PathVentaRes")
        modPathVentaRes2 = Cfg("PathVentaRes2")
        modPathVentaStd = Cfg("PathVentaStd")
        modPathVentaStd2 = Cfg("PathVentaStd2")
        modVecPrm = Cfg("VecPrm")
        modVecRep = Cfg("VecRep")
        modForRep = Cfg("ForRep")
        modOpciones = Cfg("Opciones")
        ' With Licencia=L7 and Ano=25 this gives "BDAnv_L7_25"; the other two names follow the
        ' same pattern.
        modstrBDANV = "BDAnv_" & modClaveLicencia & "_" & modAno
        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        ' modSvrSql and modPswSql must already be set, because Cadena_Conexion reads them from the
        ' module.
        modstrcnnBDANV = Cadena_Conexion(modstrBDANV)
        modstrcnnBDOpe = Cadena_Conexion(modstrBDOpe)
        modstrcnnBDCnt = Cadena_Conexion(modstrBDCnt)
    End Sub

    ''' <summary>
    ''' POOLING=FALSE stops pooled reuse, so every Open makes a new physical connection and every
    ''' Close ends it.
    ''' </summary>
    Private Function Cadena_Conexion(ByVal strBD As String) As String
        Return "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBD & ";POOLING=FALSE"
    End Function

    ' Costos de recetas: frmAud_Recetario y frmAud_Auditar usan estos parámetros sin leerlos.
    ''' <summary>Lee de OpePrm '0001' (por posición) los porcentajes de costeo, el IVA y modVecCom.</summary>
    Public Sub Leer_Parametros()
        Dim cnnBDOpe As New SqlClient.SqlConnection(modstrcnnBDOpe)
        Dim cmdPrm As New SqlClient.SqlCommand("SELECT * FROM OpePrm WHERE OpePrm_Cve = @Cve", cnnBDOpe)
        Dim darPrm As SqlClient.SqlDataReader = Nothing
        Dim Dec = Function(intCol As Integer) If(darPrm.IsDBNull(intCol), 0D, darPrm.GetDecimal(intCol))
        Try
            cnnBDOpe.Open()
            cmdPrm.Parameters.AddWithValue("@Cve", "0001")
            darPrm = cmdPrm.ExecuteReader()
            ' If no row has key '0001', nothing is assigned and the globals keep their earlier
            ' values, which are zero or Nothing at startup.
            If darPrm.Read() Then
                modDecUsoHer = Dec(1)
                modDecInd = Dec(2)
                modDecIva = Dec(3)
                ' Column 4 is not read.
                modPctoMin = Dec(5)
                modPctoMax = Dec(6)
                ' When column 26 is null, modVecCom becomes 100 "0" characters, so code that reads
                ' it by position still finds a character at each place.
                modVecCom = If(darPrm.IsDBNull(26), StrDup(100, "0"), darPrm.GetString(26))
            End If
        Catch ex As Exception
            ' The error is shown but not rethrown, so Main still opens the menu with whatever
            ' parameters were read before the failure.
            MessageBox.Show(ex.Message, "Parámetros", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' darPrm is still Nothing when Open or ExecuteReader throws, hence the check before
            ' Close.
            If darPrm IsNot Nothing Then darPrm.Close()
            cnnBDOpe.Close()
        End Try
    End Sub

    ''' <summary>Encierra entre corchetes [, ], * y % para que un filtro LIKE tome literal el texto tecleado.</summary>
    Public Function EscapaLike(ByVal strValor As String) As String
        ' Each [, ], * or % is wrapped in brackets: "50%" becomes "50[%]" and "[a]" becomes
        ' "[[]a[]]", which makes DataView LIKE filters match these characters literally.
        Return System.Text.RegularExpressions.Regex.Replace(strValor, "[\[\]*%]", "[$0]")
    End Function

    ''' <summary>Graba strTipo y strActividad en la bitácora de seguridad.</summary>
    Public Sub Registra_seguridad()
        ' Each call creates a new claseRegistraSeguridad instance and holds no reference to it
        ' afterwards.
        Call New claseRegistraSeguridad().Registra_seguridad()
    End Sub

End Module
