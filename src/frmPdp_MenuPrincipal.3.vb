' Holds the routines behind the main production-planning menu: date helpers for the operating
' month, enabling menu items from a permission string, loading company parameters from the OpePrm
' table, animating the logo, and testing database connections. They share state through
' module-level fields rather than parameters. Leer_Parametros fills modMesOpe, which
' Calcular_UltDia and Nombre_Mes then read, together with modAno, to produce modDia and modNomMes.
' Timer2 counts ticks and then turns on Timer1, which redraws the logo rotated one degree per
' tick. The three connection tests open and close their connections, and two of them record the
' result in mVecCnx.
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_MenuPrincipal
    Inherits System.Windows.Forms.Form

    '++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++
    ' Calcular el ultimo día del mes
    '+++++++++++++++++++++++++++++++++++++++++++++
    '++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub Calcular_UltDia()
        ' Val turns the two-digit month string into a number, so "02" gives 2. A month outside
        ' 1–12, including 0 from an empty string, matches no case and leaves modDia unchanged.
        Select Case (Val(modMesOpe))
            Case 1, 3, 5, 7, 8, 10, 12 : modDia = 31
            Case 4, 6, 9, 11 : modDia = 30
            Case 2
                ' A year counts as a leap year when its distance from 1900 divides by 4. For
                ' example, 2024 gives 124 Mod 4 = 0, so February has 29 days, while 2023 gives 123
                ' Mod 4 = 3, so it has 28.
                If (Val(modAno) - 1900) Mod 4 = 0 Then modDia = 29 Else modDia = 28
        End Select
    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Mostrar el nombre del mes
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub Nombre_Mes()

        ' An unmatched month, such as 0 or 13, matches no case, so modNomMes keeps whatever value
        ' it had before.
        Select Case (Val(modMesOpe))
            Case 1 : modNomMes = "Enero"
            Case 2 : modNomMes = "Febrero"
            Case 3 : modNomMes = "Marzo"
            Case 4 : modNomMes = "Abril"
            Case 5 : modNomMes = "Mayo"
            Case 6 : modNomMes = "Junio"
            Case 7 : modNomMes = "Julio"
            Case 8 : modNomMes = "Agosto"
            Case 9 : modNomMes = "Septiembre"
            Case 10 : modNomMes = "Octubre"
            Case 11 : modNomMes = "Noviembre"
            Case 12 : modNomMes = "Diciembre"

        End Select

    End Sub

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Ubicar las opciones del menú segun el puesto
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub Autoriza_Opciones()
        '///////////////////////////////////////////
        ' Altas
        '///////////////////////////////////////////
        If Mid(strVectorOpciones, 1, 1) = "1" Then Me.AltProgramaToolStripMenuItem.Enabled = True Else _
           Me.AltProgramaToolStripMenuItem.Enabled = False
        ' Each character of strVectorOpciones controls one menu item by position, and only the
        ' character "1" enables it. Any other character disables the item, and so does a position
        ' past the end of the string, because Mid then returns an empty string.
        If Mid(strVectorOpciones, 2, 1) = "1" Then Me.ALtRecetasToolStripMenuItem.Enabled = True Else _
           Me.ALtRecetasToolStripMenuItem.Enabled = False
        If Mid(strVectorOpciones, 3, 1) = "1" Then Me.AltAlmacenesToolStripMenuItem.Enabled = True Else _
           Me.AltAlmacenesToolStripMenuItem.Enabled = False
        If Mid(strVectorOpciones, 4, 1) = "1" Then Me.AltGruposToolStripMenuItem.Enabled = True Else _
          Me.AltGruposToolStripMenuItem.Enabled = False
        If Mid(strVectorOpciones, 5, 1) = "1" Then Me.AltSeleccionesToolStripMenuItem.Enabled = True Else _
          Me.AltSeleccionesToolStripMenuItem.Enabled = False
        If Mid(strVectorOpciones, 6, 1) = "1" Then Me.AltAgrupacionesToolStripMenuItem.Enabled = True Else _
          Me.AltAgrupacionesToolStripMenuItem.Enabled = False

        '/////////////////////////////////////////////////
        '''Autoriza Reportes
        '/////////////////////////////////////////////////
        ' Reportes
        If Mid(strVectorOpciones, 7, 1) = "1" Then Me.RepRecetasToolStripMenuItem1.Enabled = True Else _
          Me.RepRecetasToolStripMenuItem1.Enabled = False
        ' Positions 7 to 15 control the report menu items in the order they appear here. Changing
        ' this order would change which permission bit unlocks which report.
        If Mid(strVectorOpciones, 8, 1) = "1" Then Me.RepAlmacenesToolStripMenuItem1.Enabled = True Else _
           Me.RepAlmacenesToolStripMenuItem1.Enabled = False
        If Mid(strVectorOpciones, 9, 1) = "1" Then Me.RepGruposToolStripMenuItem1.Enabled = True Else _
           Me.RepGruposToolStripMenuItem1.Enabled = False
        If Mid(strVectorOpciones, 10, 1) = "1" Then Me.RepSeleccionesToolStripMenuItem1.Enabled = True Else _
            Me.RepSeleccionesToolStripMenuItem1.Enabled = False
        If Mid(strVectorOpciones, 11, 1) = "1" Then Me.RepAgrupacionesToolStripMenuItem1.Enabled = True Else _
            Me.RepAgrupacionesToolStripMenuItem1.Enabled = False
        If Mid(strVectorOpciones, 12, 1) = "1" Then Me.RepProgramaToolStripMenuItem1.Enabled = True Else _
            Me.RepProgramaToolStripMenuItem1.Enabled = False

        ' Position 13 controls the quantify report.
        If Mid(strVectorOpciones, 13, 1) = "1" Then Me.RepCuantificarToolStripMenuItem.Enabled = True Else _
            Me.RepCuantificarToolStripMenuItem.Enabled = False

        ' Position 14 controls the analysis report.
        If Mid(strVectorOpciones, 14, 1) = "1" Then Me.RepAnalisisToolStripMenuItem.Enabled = True Else _
            Me.RepAnalisisToolStripMenuItem.Enabled = False

        ' Position 15 controls the query report.
        If Mid(strVectorOpciones, 15, 1) = "1" Then Me.RepConsultarToolStripMenuItem.Enabled = True Else _
            Me.RepConsultarToolStripMenuItem.Enabled = False

        ''* Parámetros
        If Mid(strVectorOpciones, 16, 1) = "1" Then Me.ParámetrosToolStripMenuItem.Enabled = True Else _
           Me.ParámetrosToolStripMenuItem.Enabled = False

        ''* Período
        If Mid(strVectorOpciones, 17, 1) = "1" Then Me.PeríodoToolStripMenuItem1.Enabled = True Else _
           Me.PeríodoToolStripMenuItem1.Enabled = False

        ''* Programa de Producción
        If Mid(strVectorOpciones, 18, 1) = "1" Then Me.ProgramaDeproduccionToolStripMenuItem.Enabled = True Else _
          Me.ProgramaDeproduccionToolStripMenuItem.Enabled = False

        ' Position 19 controls the delete item of the production program.
        If Mid(strVectorOpciones, 19, 1) = "1" Then Me.BorrarToolStripMenuItem1.Enabled = True Else _
          Me.BorrarToolStripMenuItem1.Enabled = False

        ''''////////////////////////////////////////////////////////
        ''''////////////////////////////////////////////////
        If Mid(strVectorOpciones, 20, 1) = "1" Then Me.RegistrarEnCardexToolStripMenuItem.Enabled = True Else _
         Me.RegistrarEnCardexToolStripMenuItem.Enabled = False
        ' Positions 21 and 22 control the security query and security delete items. Position 22 is
        ' the highest position this routine reads.
        If Mid(strVectorOpciones, 21, 1) = "1" Then Me.ConsultarSeguridadToolStripMenuItem.Enabled = True Else _
         Me.ConsultarSeguridadToolStripMenuItem.Enabled = False
        If Mid(strVectorOpciones, 22, 1) = "1" Then Me.BorrarSeguridadToolStripMenuItem.Enabled = True Else _
          Me.BorrarSeguridadToolStripMenuItem.Enabled = False
    End Sub

    '/////////////////////////////////////////////////

    '//////////////////////////////////////////////////
    ' ''************************************************************
    ' '' ***********************************************************
    Private Sub Leer_Parametros()
        ' The per-field Try blocks below absorb errors on single columns. This outer Try only
        ' handles failures in connecting, building the command or running the query, and it
        ' reports them in a message box.
        Try

            '' Inicializar Bandera de Acceso a Tablas
            bolExisteRegistro = False

            ' The connection string is set again on every call, so the connection object can be
            ' reused after the Finally block has closed and disposed it.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            '''' Leer Parámetros

            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr(strClave)
            ' The reader reads columns by ordinal position, so the order of columns in OpePrm must
            ' match the numbers used below.
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            ' The data adapter gets its own command with the same SQL, but the rows are read
            ' through cmdOpe.
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader

            ' Only the first row is read. When no row matches, every field keeps its value from
            ' before the call.
            If (darOpe.HasRows) Then
                If darOpe.Read() Then

                    '' mes de la Operadora
                    Try
                        ' The month is trimmed and then padded with zeros on the left to two
                        ' characters. For example, "3" becomes "03", and "12" gets no padding
                        ' because StrDup(0, "0") is empty.
                        modMesOpe = (darOpe.GetString(7).Trim)
                        modMesOpe = StrDup((2 - Len(modMesOpe.Trim)), "0") & modMesOpe.Trim
                    Catch ex As Exception
                        ' A null column, or a value longer than two characters (which makes StrDup
                        ' receive a negative count), raises an exception here and falls back to
                        ' month "01".
                        modMesOpe = "01"
                    End Try

                    Try
                        ' Each column has its own Try, so a null value, which makes GetString
                        ' throw, or a type mismatch affects only that field. Text fields fall back
                        ' to an empty string.
                        modDom = darOpe.GetString(9).Trim
                    Catch ex As Exception
                        modDom = ""
                    End Try
                    Try
                        modCol = darOpe.GetString(10).Trim
                    Catch ex As Exception
                        modCol = ""
                    End Try
                    Try
                        modCiu = darOpe.GetString(11).Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try
                    Try
                        modRfc = darOpe.GetString(12).Trim
                    Catch ex As Exception
                        modRfc = ""
                    End Try
                    Try
                        ' The exchange rate defaults to 1, so amounts stay unchanged when the
                        ' column is missing or null.
                        modTca = darOpe.GetDecimal(13)
                    Catch ex As Exception
                        modTca = 1
                    End Try
                    Try
                        ' The warehouse codes are not trimmed, unlike the text fields above, and
                        ' they default to "001".
                        modAlmCom = darOpe.GetString(18)
                    Catch ex As Exception
                        modAlmCom = "001"
                    End Try
                    Try
                        modAlmVta = darOpe.GetString(19)
                    Catch ex As Exception
                        modAlmVta = "001"
                    End Try
                    Try
                        modAdu = darOpe.GetString(20)
                    Catch ex As Exception
                        modAdu = ""
                    End Try
                    Try
                        modCtaIva = darOpe.GetString(21)
                    Catch ex As Exception
                        modCtaIva = ""
                    End Try
                    Try
                        modNomCtaIva = darOpe.GetString(22)
                    Catch ex As Exception
                        modNomCtaIva = ""
                    End Try
                    Try
                        modTipo = darOpe.GetString(23)
                    Catch ex As Exception
                        modTipo = ""
                    End Try
                    Try
                        modCtaComPrv = darOpe.GetString(24)
                    Catch ex As Exception
                        modCtaComPrv = ""
                    End Try
                    Try
                        modNomComPrv = darOpe.GetString(25)
                    Catch ex As Exception
                        modNomComPrv = ""
                    End Try

                    '' Vector de Compras
                    Try
                        ' Purchases, billing and reports each have a vector string read whole. The
                        ' fallback is 250 "0" characters, which gives every position a value.
                        modVecCom = darOpe.GetString(26)
                    Catch ex As Exception
                        modVecCom = StrDup(250, "0")
                    End Try
                    '' MesAuditado
                    Try
                        ' The audited-month flags are the 12 characters starting at position 150
                        ' of the purchase vector. With the 250-zero default this gives twelve "0"
                        ' characters, and a shorter vector returns only what remains from position
                        ' 150.
                        mMesAud = Mid(modVecCom, 150, 12)
                    Catch ex As Exception
                        mMesAud = StrDup(12, "0")
                    End Try

                    '' Vector de Facturacion 
                    Try
                        ' The billing vector uses the same 250-zero fallback as the purchase
                        ' vector.
                        modVecFac = darOpe.GetString(32)
                    Catch ex As Exception
                        modVecFac = StrDup(250, "0")
                    End Try

                    Try
                        modLugExp = darOpe.GetString(39).Trim
                    Catch ex As Exception
                        modLugExp = ""
                    End Try

                    Try
                        modMensaje2 = darOpe.GetString(40).Trim
                    Catch ex As Exception
                        modMensaje2 = ""
                    End Try

                    Try
                        modCliPub = darOpe.GetString(42).Trim
                    Catch ex As Exception
                        modCliPub = ""
                    End Try

                    '' Vector Reportes Programa de Produccion
                    Try
                        ' The production-program report setting is trimmed and defaults to an
                        ' empty string.
                        modForPdp = darOpe.GetString(66).Trim
                    Catch ex As Exception
                        modForPdp = ""
                    End Try

                    Try
                        modComent = darOpe.GetString(67).Trim
                    Catch ex As Exception
                        modComent = ""
                    End Try
                    '''Vector de Reportes
                    Try
                        ' The report vector falls back to 250 "0" characters, the same as the
                        ' other vectors.
                        modVecRep = darOpe.GetString(76)
                    Catch ex As Exception
                        modVecRep = StrDup(250, "0")
                    End Try

                    '' Recuperar opcion de IVA 0
                    Try
                        ' The four tax rates are read as decimals, with defaults of 16, 11, 0 and
                        ' 0 for columns 103 to 106.
                        mIva0 = darOpe.GetDecimal(103)
                    Catch ex As Exception
                        mIva0 = 16
                    End Try

                    '' Recuperar Nuevos Campos Para Facturacion 
                    '' Recuperar opcion de IVA 1
                    Try
                        mIva1 = darOpe.GetDecimal(104)
                    Catch ex As Exception
                        mIva1 = 11
                    End Try

                    '' Recuperar opcion de IVA 2
                    Try
                        mIva2 = darOpe.GetDecimal(105)
                    Catch ex As Exception
                        mIva2 = 0
                    End Try

                    '' Recuperar opcion de IVA 3
                    Try
                        mIva3 = darOpe.GetDecimal(106)
                    Catch ex As Exception
                        mIva3 = 0
                    End Try
                    '' Regimen Fiscal 
                    Try
                        ' The fiscal regime, payment form, payment method and CFDI use are read as
                        ' integers and default to 0. The branch number is text and defaults to
                        ' "000".
                        mintRegFis = darOpe.GetInt32(116)
                    Catch ex As Exception
                        mintRegFis = 0
                    End Try

                    '' Forma de Pago 
                    Try
                        mintForPag = darOpe.GetInt32(117)
                    Catch ex As Exception
                        mintForPag = 0
                    End Try

                    '' Metodo de Pago 
                    Try
                        mintMetPag = darOpe.GetInt32(118)
                    Catch ex As Exception
                        mintMetPag = 0
                    End Try

                    '' Numero de Sucursal
                    Try
                        mNumSuc = darOpe.GetString(119)
                    Catch ex As Exception
                        mNumSuc = "000"
                    End Try
                    '' Uso del Cfdi
                    Try
                        mintUsoCfdi = darOpe.GetInt32(146)
                    Catch ex As Exception
                        mintUsoCfdi = 0
                    End Try
                End If
            End If

        Catch ex As Exception
            ' Only the exception message is shown. Fields read before the failure keep their new
            ' values, and the rest keep their old ones.
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleanup runs whether the read succeeded or failed. The reader is closed before the
            ' connection, and the connection is disposed, which is why the connection string is
            ' set again at the top of the next call.
            cmdOpe.Dispose()
            dapOpe.Dispose()
            darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    '''''''''''''''''''''
    '  Mover Imágen - Timer para el posible giro de la imágen  '''''''''''''''''''''''
    ' Imágen original
    ' Creado desde el primer menu
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' intIr is the angle in degrees for this tick and goes up by one each tick. It is
        ' converted to a string here and parsed back into a Single below.
        strRota = intIr
        intIr += 1
        ' The rotation always starts from PicLogoF's image, so rounding errors do not build up
        ' from tick to tick.
        Dim Lmb As New Bitmap(PicLogoF.Image)
        Dim pts(0 To 3) As Point
        With pts(0) : .X = 0 : .Y = 0 : End With
        With pts(1) : .X = Lmb.Width : .Y = 0 : End With
        With pts(2) : .X = 0 : .Y = Lmb.Height : End With
        With pts(3) : .X = Lmb.Width : .Y = Lmb.Height : End With

        ' cx and cy are half the width and height. Subtracting them moves the four corners so they
        ' sit symmetrically around the origin. For a 100×50 image this gives the corners
        ' (-50,-25), (50,-25), (-50,25) and (50,25).
        Dim cx, cy, dx, dy, theta, sin_theta, cos_theta As Single
        Dim xmin, ymin As Single
        Dim i As Long

        ' Translate the center of the image to the origin.
        cx = Lmb.Width / 2
        cy = Lmb.Height / 2
        For i = 0 To 3
            pts(i).X -= cx
            pts(i).Y -= cy
        Next i

        ' Rotate.
        theta = Single.Parse(strRota) * Math.PI / 180.0
        ' With theta in radians (90 degrees is about 1.5708), each corner becomes (x·cos + y·sin,
        ' −x·sin + y·cos). At 90 degrees, (50,-25) maps to (-25,-50). The results are stored back
        ' into integer Point fields, so they are rounded.
        sin_theta = Math.Sin(theta)
        cos_theta = Math.Cos(theta)
        For i = 0 To 3
            dx = pts(i).X : dy = pts(i).Y
            pts(i).X = (dx * cos_theta + dy * sin_theta)
            pts(i).Y = (-dx * sin_theta + dy * cos_theta)
        Next i

        ' Translate so X >= 0 and Y >= 0 for all corners.
        xmin = pts(0).X : ymin = pts(0).Y
        ' Finding the smallest X and Y and subtracting them shifts every corner into non-negative
        ' coordinates for drawing.
        For i = 1 To 3
            If xmin > pts(i).X Then xmin = pts(i).X
            If ymin > pts(i).Y Then ymin = pts(i).Y
        Next i
        For i = 0 To 3
            pts(i).X -= xmin
            pts(i).Y -= ymin
        Next i

        ' Create a Bitmap to hold the result.
        Dim result As New Bitmap(CInt(-2 * xmin), CInt(-2 * ymin))

        ' Copy the image.
        Dim gr_result As Graphics = Graphics.FromImage(result)
        ' DrawImage with three points treats them as the upper-left, upper-right and lower-left
        ' corners of a parallelogram and works out the fourth corner itself. That is why the array
        ' is cut down to three points.
        ReDim Preserve pts(0 To 2)
        ' The bitmap size uses -2·xmin and -2·ymin, because the corners are symmetric around the
        ' origin. At 0 degrees a 100×50 logo gives 100×50, and at 90 degrees it gives 50×100.
        gr_result.DrawImage(Lmb, pts)
        gr_result.Dispose()
        Lmb.Dispose()
        ' The previous frame is disposed after it is replaced. The one exception is when it is the
        ' source image in PicLogoF, which must stay alive for the following ticks.
        Dim oldImg As Image = PicLogo.Image
        PicLogo.Image = result
        If oldImg IsNot Nothing AndAlso oldImg IsNot PicLogoF.Image Then oldImg.Dispose()
        ' The last frame drawn is at 360 degrees. After that intIr is 361, the timer stops, and
        ' intIr resets to 1 so the next run starts at one degree.
        If intIr > 360 Then
            Timer1.Enabled = False
            intIr = 1
        End If

    End Sub
    '////////////////////////////////////
    '  Temporizador para Comenzar la Rotación                                  '
    '  Al abrir la Aplicación                                                  '

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Each tick adds one to intJr. When it reaches exactly intSegundos the rotation starts and
        ' the counter goes back to 1. Timer2 keeps running, so the rotation is started again every
        ' intSegundos − 1 ticks after that.
        intJr += 1
        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
            Exit Sub
        End If
    End Sub
    '///////////////////////////////////////
    '''''''''''''''''''''''''''''''''''''''''''

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' Prueba de Conexion con la Base de Datos de Seguridad
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        ' When the security connection is already open, nothing is changed and an empty string is
        ' returned.
        If cnnBDSEG.State = ConnectionState.Open Then
        Else

            Try
                ' The open only serves as a test. The Finally block closes and disposes the
                ' connection even after a successful open, so callers should not expect it to stay
                ' open.
                cnnBDSEG.ConnectionString = modstrCnnBDSEG
                cnnBDSEG.Open()
                Return ""
            Catch eq As Exception
                ' The message names the database from the connection object, and the exception
                ' text is returned so callers can tell failure from success, which returns an
                ' empty string.
                MessageBox.Show("No puede abrir la Base de Datos " & vbCr & cnnBDSEG.Database, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Return eq.Message
            Finally

                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        End If

        Return ""
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Validar la conexión a la Base de Datos de la Operadora
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        ' Character 2 of mVecCnx is the flag for the operator database. The Mid statement replaces
        ' that one character in place, so mVecCnx must be at least two characters long. The flag
        ' is first set to "0".
        Mid(mVecCnx, 2, 1) = "0"
        If cnnBDOpe.State = ConnectionState.Open Then
        Else

            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                ' The flag becomes "1" only when this call opens the connection itself. If the
                ' connection was already open, it stays "0".
                Mid(mVecCnx, 2, 1) = "1"
                Return ""
            Catch eq As Exception
                ' The error is shown to the user and also returned. As in the security test, the
                ' connection is closed and disposed whatever the result.
                MessageBox.Show(eq.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return eq.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()

            End Try
        End If

        Return ""
    End Function

    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '*** Validar la conexión a la Base de Datos del Punto de Venta
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        ' The Catch clause below reuses this declared variable to hold the exception.
        Dim eq As Exception
        ' Character 1 of mVecCnx is the flag for the point-of-sale database. It is cleared here
        ' and set to "1" only after a successful open in this call.
        Mid(mVecCnx, 1, 1) = "0"
        If cnnBDPdv.State = ConnectionState.Open Then
        Else
            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                Mid(mVecCnx, 1, 1) = "1"
                Return ""
            Catch eq
                ' Unlike the other two tests, a failure here shows no message box and only returns
                ' the exception text, leaving the flag at "0".
                Return eq.Message
            Finally
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        End If

        Return ""
    End Function
End Class
End Namespace
