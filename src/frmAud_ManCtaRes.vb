' Lets the user view and change the results account code kept in column CntPrm_CtaRes of the
' CntPrm row whose key is "0001". On load, Leer_Parametros reads that row and splits the stored
' "AAAA BBBB" code into the two text boxes. Each time a box fills up, sp_Mayor or sp_SubCta looks
' up that part and shows its name in lblDes1. The save button writes the joined code back with an
' UPDATE, records the change through Registra_seguridad and closes the form. Shared variables such
' as modstrcnnBDCnt, modClaveCnt and modNomCta carry the connection string and the catalog choice
' between forms.
Option Strict Off
Option Explicit On
Public Class frmAud_ManCtaRes
#Region " Inicio.Declaraciones de variables y objetos a utilizar."
    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmSubCta As New frmAud_ConsultarSubCta
    ''' <summary>
    ''' Each lookup has its own connection. Every routine sets ConnectionString and opens it on
    ''' entry, then closes and disposes it in Finally, so no connection stays open between calls.
    ''' </summary>
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCntMay As New SqlClient.SqlConnection
    Dim cnnBDCntSubCta As New SqlClient.SqlConnection
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand

    Dim dapMay As New SqlClient.SqlDataAdapter
    Dim dasMay As New DataSet
    Dim datMay As New DataTable
    Dim strMay As String
    'Para catalogo de sub cuentas
    Dim dapSubCta As New SqlClient.SqlDataAdapter
    Dim cmdSubCta As New SqlClient.SqlCommand
    Dim dasSubCta As New DataSet
    Dim davSubCta As New DataView
    Dim datSubCta As New DataTable
    Dim strSubCta As String
    'Para actualizar datos
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    Dim strDatos As String
    'Para actualizar tabla cntprm
    Dim strPrm As String
    ''' <summary>
    ''' Key of the single CntPrm row that Leer_Parametros reads and Grabar_parametros updates.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean
    ''' <summary>
    ''' Holds indexes 0 to 10; Msg_Error fills only 0 to 9.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strClaveParametros As String
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim respuesta
    Dim bolNuevoCdx As Boolean
    Dim strCtaContab As String
    Dim strCtaContabX As String
    Dim bolExisteMay As Boolean
    Dim bolExisteSubCta As Boolean
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strNomMay As String
    Dim strNomSubCta As String
    Dim claRegSeg As New claseRegistraSeguridad
#End Region

    Public Sub New()
        MyBase.New()
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
        'Agregar cualquier inicialización después de la llamada a InitializeComponent()


    End Sub

#Region " Inicio del formulario."

    Private Sub frmAud_ManCtaRes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()

        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modCtaContab = ""
        strClaveParametros = "0001"
        Msg_Error()
        ' Boxes are cleared before Leer_Parametros fills them. Setting their Text there fires the
        ' TextChanged handlers, so the stored code is looked up and its name shown as if it had
        ' been typed.
        Proceso_inicializar()
        Leer_Parametros()
        lblNomMes.Text = modNomMes
        ' Left-pads the operating month to two digits, so "3" becomes "03".
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim

        txtCc1.Focus()

    End Sub
#End Region

#Region " Rutinas de eventos de pantalla -Menú contextual."
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Index 2 clears the form and index 4 saves. Saving stays disabled until
        ' txtCc1_TextChanged finds the first part of the code.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2  'Botón de limpiar. Limpiar screen, inicializar variables. Deshabilitar boton grabar
                Proceso_inicializar()
                bolNuevoCdx = True
                tbaPrincipal.Buttons(4).Enabled = False
                txtCc1.Focus()
            Case 4  'Botón de grabar. Grabar parárametros.
                ' If the update fails, Grabar_parametros has already shown the error and rethrows
                ' it. The exception is caught here, so the security entry and Me.Close are skipped
                ' and the form stays open.
                Try
                    Grabar_parametros()
                    ' Same "AAAA BBBB" layout as the stored value.
                    modCtaRes = txtCc1.Text & " " & txtCc2.Text
                    strTipo = "M"
                    strActividad = "Modificación: Cuenta de Resultados. " & modCtaRes
                    Registra_seguridad()
                    Me.Close()
                Catch exc As Exception
                End Try
        End Select
    End Sub

    'Forma donde se consulta el catálogo de cuentas. 
    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        ' Set before the catalog dialog opens. When it closes, the dialog leaves the chosen key in
        ' modClaveCnt, which is empty if nothing was picked.
        modBalRes = 1
        frmSubCta.ShowDialog()
        If modClaveCnt = "" Then
            txtCc1.Focus()
        Else
            ' Position 5 holds the separating space. "5100 0001" gives "5100" and "0001". Both
            ' assignments fire the lookups, but the next line then puts the catalog name in
            ' lblDes1.
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            lblDes1.Text = modNomCta
        End If

    End Sub

    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        ' Any edit disables saving until the first part is found again. If the lookup fails,
        ' lblDes1 keeps its previous text.
        tbaPrincipal.Buttons(4).Enabled = False
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            Leer_Mayor()
            If bolExisteMay = True Then
                lblDes1.Text = strNomMay.Trim
                lblDes1.Enabled = False
                tbaPrincipal.Buttons(4).Enabled = True
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc1.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            ' Builds the full code with a space between the parts, the format sp_SubCta expects
            ' and CntPrm stores.
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            Leer_SubCta()
            If bolExisteSubCta = True Then
                lblDes1.Text = strNomSubCta.Trim
            Else
                ' Clearing fires this handler again with length 0, which does nothing, so the user
                ' must retype the second part.
                txtCc2.Text = ""
            End If
            txtCc2.Focus()
        End If
    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Select Case Len(txtCc2.Text)
                Case 0
                    txtCc2.Focus()
                Case 1, 2, 3
                    ' Pads short input with leading zeros: "7" becomes "0007". The new text fires
                    ' txtCc2_TextChanged, which does the lookup once the text reaches MaxLength.
                    txtCc2.Text = StrDup(4 - Len(txtCc2.Text), "0") & txtCc2.Text
                Case Else
                    Exit Sub
            End Select
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        ' Swallows Enter, Tab and Escape, and any character that is neither a digit nor a control
        ' key. Backspace still works.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' Keeps the second part from being edited before the first has any text.
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If
    End Sub


#End Region

#Region " Rutinas generales del formulario."

    Private Sub Proceso_inicializar()
        strCtaContab = ""
        txtCc1.Text = ""
        txtCc2.Text = ""
        lblDes1.Text = ""
    End Sub

    Private Sub Leer_Mayor()
        ' Reset first, so any failure path reports "not found".
        bolExisteMay = False

        Try
            cnnBDCntMay.ConnectionString = modstrcnnBDCnt
            cnnBDCntMay.Open()
            strMay = "EXEC sp_Mayor " & PreparaStr(strCtaContab)
            dapMay.SelectCommand = New SqlClient.SqlCommand(strMay, cnnBDCntMay)
            dasMay = New DataSet
            dapMay.Fill(dasMay, "CtaMay")
            datMay = dasMay.Tables("CtaMay")
            If Not dasMay Is Nothing Then
                Try
                    ' When sp_Mayor returns no row, Rows(0) throws. The inner Catch swallows it,
                    ' so a missing account leaves bolExisteMay False with no message. Only
                    ' connection or query errors reach the outer message.
                    dr1 = dasMay.Tables("CtaMay").Rows(0)
                    strNomMay = dr1("aNom")
                    bolExisteMay = True
                Catch exc1 As Exception
                End Try
            End If

        Catch exc As Exception
            MessageBox.Show("Error al leer registro: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMay.Dispose()
            dasMay.Dispose()
            datMay.Dispose()
            cnnBDCntMay.Close()
            cnnBDCntMay.Dispose()
        End Try

    End Sub

    Private Sub Leer_SubCta()
        bolExisteSubCta = False

        Try
            cnnBDCntSubCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntSubCta.Open()
            ' Same pattern as Leer_Mayor, but the argument is the full "AAAA BBBB" code, and a
            ' missing row leaves bolExisteSubCta False.
            strSubCta = "EXEC sp_SubCta " & PreparaStr(strCtaContab)
            dapSubCta.SelectCommand = New SqlClient.SqlCommand(strSubCta, cnnBDCntSubCta)
            dasSubCta = New DataSet
            dapSubCta.Fill(dasSubCta, "CtaSubCta")
            datSubCta = dasSubCta.Tables("CtaSubCta")
            If Not dasSubCta Is Nothing Then
                Try
                    dr1 = dasSubCta.Tables("CtaSubCta").Rows(0)
                    strNomSubCta = dr1("aNom")
                    bolExisteSubCta = True
                Catch exc1 As Exception
                End Try
            End If

        Catch exc As Exception
            MessageBox.Show("Error al leer registro: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSubCta.Dispose()
            dasSubCta.Dispose()
            datSubCta.Dispose()
            cnnBDCntSubCta.Close()
            cnnBDCntSubCta.Dispose()
        End Try

    End Sub

    'Para leer la tabla CntPrm. Si encuentra registro, lo exhibe en pantalla. Si no existe, se queda en blanco
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' PreparaStr quotes the key, giving CntPrm_Cve = '0001'.
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows = True Then
                If darCnt.Read() = True Then
                    'Mostrar datos
                    Try
                        ' Reads the 11th column by position, so it depends on the column order of
                        ' SELECT *. A NULL or non-string value throws and is shown by the inner
                        ' Catch.
                        strCtaContab = darCnt.GetString(10).Trim
                        strCtaContabX = strCtaContab
                        ' Splits the same way as the catalog result, skipping the space at
                        ' position 5.
                        txtCc1.Text = Mid(strCtaContabX, 1, 4)
                        txtCc2.Text = Mid(strCtaContabX, 6, 4)
                        bolExisteRegistro = True
                    Catch exc1 As Exception
                        MessageBox.Show(exc1.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If Not darCnt Is Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try


    End Sub

    'Para actualizar datos
    Private Sub Actualiza_datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' Runs whatever SQL the caller put in strDatos beforehand.
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Rethrown after the message, so Grabar_parametros also reports the error and passes
            ' it on.
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    Private Sub Grabar_parametros()
        Try
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            ' With "5100" and "0001" this sets CntPrm_CtaRes = '5100 0001'. With both boxes empty
            ' the code is " ", which PreparaStr turns into NULL.
            strPrm = "UPDATE CntPrm SET " _
                & "CntPrm_CtaRes = " & PreparaStr(strCtaContab) _
                & " WHERE CntPrm_Cve = " & PreparaStr(strClave)

            dapCnt.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)

            strDatos = strPrm
            Actualiza_datos()
            ' Audible confirmation, reached only when the update succeeded.
            Beep()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            dapCnt.Dispose()
        End Try

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank or whitespace-only input becomes an unquoted SQL NULL.
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        ' Doubles single quotes so the value stays one SQL string literal. Trimming happens
        ' afterwards, so " 5100 " becomes '5100'.
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
#End Region

#Region " Rutinas para Manejo de errores."

    Private Sub Msg_Error()
        'Cargar Arreglo Mensaje Error
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
        MsgErr(8) = "No existe la clave de concepto"
        MsgErr(9) = "Está al máximo de registros"

    End Sub

    'Exhibe mensajes
    Private Sub Exhibe_mensaje()
        ' intMensaje selects the prompt. With 1, the Yes/No answer is kept in respuesta for the
        ' caller to test. With 2, only a notice is shown.
        Select Case intMensaje
            Case 1
                respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

#End Region


End Class
