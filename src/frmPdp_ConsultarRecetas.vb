' Lets the user find a recipe, or print recipe reports, from a grid fed by vwRec. Each row's cost
' breakdown, cost percentage, prices and picture are computed in memory after loading. The rows
' are narrowed by a DataView filter built from name, group, selection, ingredient or basic key,
' cost-percentage and type controls. Choosing an ingredient or basic reloads and recosts every
' recipe, then marks in aFil which recipes contain it, directly or through one of their basic
' lines. A double click or Insertar returns the row's key in modClaveRec, while Imprimir passes
' the filtered view, or for the analytic report a line-level view of vwRecRec, to the report form.
' Row cursors, loop counters, cost accumulators and the bolExisteIns flag are shared fields, so
' each method's call order matters.
Imports Microsoft.VisualBasic.ControlChars
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing
Namespace NormeZa
Public Class frmPdp_ConsultarRecetas
    Private claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Shared by the single-query methods (Leer_Ins, Leer_Bas, Busca_Insumo, Busca_Insumo2,
    ''' Leer_decFr, Exhibe_grid, Cargar_CmbTip). Each one sets the connection string, opens, closes
    ''' and disposes it, so two of them can never run nested.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection

    ''' <summary>
    ''' Separate connections let a loop keep one open for its whole pass, as Calcular_CostoRecetas
    ''' does with cnnBDOpeCdx, while the per-line lookups it calls open and close their own. One
    ''' SqlConnection cannot be opened twice at once.
    ''' </summary>
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeBas As New SqlConnection
    Private cnnBDOpeRec As New SqlConnection
    Private cnnBDOpeGpo As New SqlConnection
    Private cnnBDOpeSel As New SqlConnection
    Private cnnBDOpeCdxBas As New SqlConnection
    Private cnnBDOpeCdxRec As New SqlConnection
    Private cnnBDOpeInsBas As New SqlConnection
    Private cnnBDOpeInsRec As New SqlConnection

    ''' <summary>
    ''' Each group of adapter, dataset, command, view and table serves one query; the DataSet is
    ''' replaced on every fill, so its DataView must be taken again from the new DataSet afterward.
    ''' </summary>
    Private dapTip As New SqlDataAdapter
    Private dasTip As New DataSet
    Private cmdTip As New SqlCommand
    Private strTip As String
    Private davTip As New DataView
    Private datTip As New DataTable

    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private cmdBas As New SqlCommand
    Private darBas As SqlDataReader
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As New DataSet
    Private strSel As String

    ''' <summary>
    ''' Recipe list from vwRec; davRec is the view bound to grdIns, filtered by Ejecuta_Proceso,
    ''' handed to most reports and read by Asigna_campos.
    ''' </summary>
    Private dapRec As New SqlDataAdapter
    Private dasRec As New DataSet
    Private cmdRec As New SqlCommand
    Private strRec As String
    Private davRec As New DataView
    Private datRec As New DataTable

    Private davCdxBas As New DataView
    Private dapCdxBas As New SqlDataAdapter
    Private dasCdxBas As New DataSet
    Private datCdxBas As New DataTable
    Private strCdxBas As String

    ''' <summary>
    ''' Every recipe line from vwRecRec for the analytic report; Ejecuta_Filtro gives davCdxRec the
    ''' same filter as the grid.
    ''' </summary>
    Private davCdxRec As New DataView
    Private dapCdxRec As New SqlDataAdapter
    Private dasCdxRec As New DataSet
    Private datCdxRec As New DataTable
    Private strCdxRec As String

    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As New DataSet
    Private strIns As String

    Private davInsBas As New DataView
    Private dapInsBas As New SqlDataAdapter
    Private dasInsBas As New DataSet
    Private datInsBas As New DataTable
    Private strInsBas As String

    ''' <summary>
    ''' Lines of a single recipe, refilled by Carga_Receta for each recipe that Busca_Basicos
    ''' inspects.
    ''' </summary>
    Private davInsRec As New DataView
    Private dapInsRec As New SqlDataAdapter
    Private dasInsRec As New DataSet
    Private datInsRec As New DataTable
    Private strInsRec As String

    ''' <summary>
    ''' Lines of the recipe being costed in Calcular_CostoUnitarioReceta, read over cnnBDOpeCdx.
    ''' </summary>
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable

    ''' <summary>
    ''' Calcular_CostoUnitarioReceta sets ClaveBasico, calls Calcular_CostoBasico and reads
    ''' CostoBasico to price a basic line.
    ''' </summary>
    Private claCtoBas As New claseCostoBasico
    Private claCtoRec As New claseCostoReceta
    Private intAut As Integer
    ''' <summary>
    ''' Context-menu items gated by permissions: slots 1 and 2 are filled by Carga_controles, slot 0
    ''' stays empty, and intMaxOpc bounds the loop in Autoriza_MenuContext.
    ''' </summary>
    Private ctrlMenu(2) As MenuItem
    Private intMaxOpc As Integer = 2
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Row cursors shared across methods: Cargar_Imagen and Lee_Basico write into whatever row dr1
    ''' holds at that moment, so dr1 must point at the row being processed before either is called.
    ''' </summary>
    Dim dr1, dr2, dr3, dr4, dr5 As DataRow
    ''' <summary>
    ''' strClaveIns is the chosen ingredient or basic key, the type digit followed by the code;
    ''' while it is non-empty both filters include the aFil clause.
    ''' </summary>
    Private strClaveIns As String
    Private strClaveBas As String
    Private strClaveRec As String
    Private strCveIns As String
    Private strCveBas As String
    Private strCveRec As String
    Private strCveInsBas As String
    Private strMsg As String
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilTip As String
    Private strFilGpo As String
    Private strFilSel As String
    Private strFilIns As String
    Private strFilPorCto As String
    Private strFilTipRec As String
    Private strFilRad As String

    ''' <summary>
    ''' Loop counters are fields, not locals; nested loops use different ones (intI outside, intJ
    ''' inside), and Autoriza_opcion reads the intJ its caller is looping on.
    ''' </summary>
    Private intI As Int32
    Private intJ As Int32
    Private intK As Int32
    Private intII As Int32
    Private intJJ As Int32
    Private intKK As Int32
    Private intReg As Int32
    Private strNomIns As String
    Private strGpoSel As String
    Private strNomImg As String

    ''' <summary>
    ''' bolExisteIns is the result of Leer_Ins, Leer_Bas, Busca_Insumo and Busca_Insumo2 alike, so
    ''' it always reflects whichever of them ran last.
    ''' </summary>
    Private bolExisteIns As Boolean
    Private BolExisteBas As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean

    ''' <summary>
    ''' Inputs and accumulators for the recipe currently being costed; Calcular_CostoRecetas zeroes
    ''' the accumulators before each recipe.
    ''' </summary>
    Private decCtoBas, decCtoRec As Decimal
    Private decPco As Decimal
    Private decPan As Decimal
    Private decFco As Decimal
    Private decCtoDir As Decimal
    Private decManInt As Decimal
    Private decUsoHer As Decimal
    Private decCtoInd As Decimal
    Private decCtoUni As Decimal
    Private decPorCto1, decPorCto2 As Decimal
    Private decCtoMap As Decimal
    Private decCtoMao As Decimal
    Private decCtoEqu As Decimal
    Private decCto As Decimal
    Private decExt As Decimal
    Private decPde As Decimal
    Private decFr As Decimal
    Private decPmi As Decimal
    Private decPreVta As Decimal

    ''' <summary>
    ''' Stream and reader used only by Cargar_Imagen and closed in its Finally.
    ''' </summary>
    Private fs As FileStream
    Private br As BinaryReader

    Private Sub frmPdp_ConsultarRecetas_Load(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles MyBase.Load
        ' With the return keys cleared, closing the form without choosing a row leaves modClaveRec
        ' empty for the caller.
        modClaveBas = ""
        modClaveRec = ""

        ' Order matters: both combos need their items before Inicializar_filtros sets their
        ' indexes, the grid must be loaded before costs are written into its rows, and filtering
        ' runs last over the computed columns.
        Cargar_CmbTip()
        Carga_Combo()
        Inicializar_filtros()
        Exhibe_grid()
        ' Fills the cost, percentage, price and image columns of every row, which the aPoc filter
        ' and the reports read.
        Calcular_CostoRecetas()
        Procesa_grid()

        Tool_tips()
        modStrSort = ""

        'Desahabilitar agregar para reportes
        If modStaRep = 1 Then
            Me.InsertarToolStripButton.Enabled = False
        End If

        ' modRepRec picks this title and, in ImprimirToolStripButton_Click, the report; any value
        ' other than 6, 10, 11, 12, 13, 14 or 24 keeps the consultation title and makes Imprimir
        ' print nothing.
        Select Case modRepRec
            Case 6
                Me.Text = "Programación de Producción - Imprimir Recetas Precios de Venta"
            Case 10
                Me.Text = "Programación de Producción - Imprimir Recetas Analítico"
            Case 11
                Me.Text = "Programación de Producción - Imprimir Recetas Análisis de Costos"
            Case 12
                Me.Text = "Programación de Producción - Imprimir Recetas Costos Directos"
            Case 13
                Me.Text = "Programación de Producción - Imprimir Recetas Costo Unitario Detalle"
            Case 14
                Me.Text = "Programación de Producción - Imprimir Recetas Costo Unitario Resumen"
            Case 24
                Me.Text = "Programación de Producción - Imprimir Recetas Análisis de Márgenes"
            Case Else
                Me.Text = "Programación de Producción - Consultar Recetas"
        End Select

        Call Autoriza_MenuContext()

        'Maximizar pantalla
        Dim rf As New claseResizeForm
        ' The resize helper takes the form first and then, through mGrd, the grid to adjust, so
        ' mGrd must be set before ResizeGrid.
        rf.ResizeForm(Me, mWidht, mHeight)
        'Establecer grid a modificar
        mGrd = grdIns
        rf.ResizeGrid()

        Me.CenterToScreen()

        Dim cla_LogoSierra As New claseLogoSierra
        cla_LogoSierra.clase_ExhibeLogo()
        ' Failures loading the logo or icon are swallowed, so the form still opens without them.
        Try
            Me.PicLogo.Image = cla_LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = cla_LogoSierra.clase_icon
        Catch ex As Exception
        End Try

        Me.txtNombre.Focus()

    End Sub

    ''' <summary>
    ''' Each menu slot is tied to one character of modOpciones: slot 1 (mnuIns) to position 25, slot
    ''' 2 (mnuBas) to position 29. For example, a '1' at 25 and a '0' at 29 enable the ingredient
    ''' menu and disable the basic one.
    ''' </summary>
    Private Sub Autoriza_MenuContext()
        Call Carga_controles()

        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 25
                    Call Autoriza_opcion()
                Case 2
                    intAut = 29
                    Call Autoriza_opcion()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Mid returns an empty string when modOpciones is shorter than intAut, so a short permission
    ''' string leaves the item disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Must run before Autoriza_opcion, which indexes ctrlMenu.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuIns
        ctrlMenu(2) = mnuBas
    End Sub

    ''' <summary>
    ''' Every filter control reapplies the whole filter on each change, keystroke by keystroke for
    ''' the text boxes.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Call Procesa_grid()
    End Sub

    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        Call Procesa_grid()
    End Sub

    Private Sub cmbPorCto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPorCto.SelectedIndexChanged
        Call Procesa_grid()
    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        Call Procesa_grid()
    End Sub

    ''' <summary>
    ''' Accepts type digits 0 to 4 and moves on to the code box; txtIns_TextChanged looks type 4 up
    ''' as a basic and the rest as ingredients. For example, '7' shows the error and keeps focus,
    ''' while '4' moves on.
    ''' </summary>
    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If txtTip.Text <> "" Then
            Select Case Val(txtTip.Text)
                Case 0, 1, 2, 3, 4
                    ErrorProv.SetError(txtTip, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTip, "Solo se permite tipo 0,1,2,3 y 4")
                    txtTip.Focus()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Enter or Down moves to the code box, the same way Tab would.
    ''' </summary>
    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Esc are consumed, so they neither insert nor beep; digits and control keys
    ''' such as Backspace pass, and every other character is dropped, so the box only ever holds
    ''' digits.
    ''' </summary>
    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            GoTo L0
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            '             Provide a default operation
        Else
            'Swallow this invalid key
            e.Handled = True
        End If
L0:
    End Sub

    ''' <summary>
    ''' The lookup runs only once the code reaches MaxLength, so partial typing does nothing. The
    ''' key is the type digit followed by the code, for example '1' and '00042' give '100042'.
    ''' </summary>
    Private Sub txtIns_TextChanged(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles txtIns.TextChanged
        If Len(txtIns.Text) = txtIns.MaxLength Then

            strClaveIns = txtTip.Text & txtIns.Text
            ' Type 4 codes are read from OpeBas by Leer_Bas and all other types from OpeIns by
            ' Leer_Ins; both set bolExisteIns and strNomIns.
            If txtTip.Text = "4" Then
                Call Leer_Bas()
                If bolExisteIns = True Then
                    ' Reloads and recosts all recipes and marks the ones containing the key before
                    ' the grid is filtered.
                    Call Proceso_Filtrar()
                    ErrorProv.SetError(txtIns, "")
                    txtGpo.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtIns, "No existe el insumo")
                    txtIns.Focus()
                    Exit Sub
                End If
            Else
                Call Leer_Ins()
                If bolExisteIns = True Then
                    Call Proceso_Filtrar()
                    ErrorProv.SetError(txtIns, "")
                    txtGpo.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtIns, "No existe el insumo")
                    txtIns.Focus()
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down left-pads with zeros to five characters, for example '42' becomes '00042'; the
    ''' text change then runs the lookup if that length equals MaxLength.
    ''' </summary>
    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIns.Text) <> txtIns.MaxLength Then
                txtIns.Text = StrDup(5 - (Len(txtIns.Text)), "0") & txtIns.Text
            End If
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            GoTo L0
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            '             Provide a default operation
        Else
            'Swallow this invalid key
            e.Handled = True
        End If
L0:
    End Sub

    ''' <summary>
    ''' A full-length group code is checked in OpeGpo before refiltering; shorter text still
    ''' refilters, using the partial code as typed.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Call Leer_Gpo()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
            Else
                Call Procesa_grid()
                ErrorProv.SetError(txtGpo, "")
                txtSel.Focus()
            End If
        Else
            Call Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' A non-empty code is left-padded to three digits, for example '7' becomes '007', which fires
    ''' TextChanged and its lookup.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) Then
                txtGpo.Text = StrDup(3 - (Len(txtGpo.Text)), "0") & txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                  Handles txtGpo.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            GoTo L0
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            '             Provide a default operation
        Else
            'Swallow this invalid key
            e.Handled = True
        End If
L0:
    End Sub

    ''' <summary>
    ''' Same pattern as the group box, checked against OpeSel; a valid selection sends focus back to
    ''' the name box.
    ''' </summary>
    Private Sub txtSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        If Len(txtSel.Text) = txtSel.MaxLength Then
            Call Leer_Sel()
            If bolExisteSel = False Then
                Beep()
                ErrorProv.SetError(txtSel, "No existe la selección")
                txtSel.Focus()
            Else
                Call Procesa_grid()
                ErrorProv.SetError(txtSel, "")
                txtNombre.Focus()
            End If
        Else
            Call Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Pads to three digits, for example '3' becomes '003'; the filter later uses Val of this text
    ''' as a character position in aSel.
    ''' </summary>
    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtSel.Text) <> 0 Then
                txtSel.Text = StrDup(3 - (Len(txtSel.Text)), "0") & txtSel.Text
            End If
        End If
    End Sub

    Private Sub txtSel_KeyPress(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                  Handles txtSel.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
            GoTo L0
        End If

        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            '             Provide a default operation
        Else
            'Swallow this invalid key
            e.Handled = True
        End If
L0:
    End Sub

    ''' <summary>
    ''' modClaveGpo is read after the dialog closes, and empty means nothing was chosen. Setting
    ''' txtGpo.Text already runs its TextChanged handler, which may validate and refilter before the
    ''' explicit Procesa_grid call.
    ''' </summary>
    Private Sub mnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGpo.Click
        Dim frmPdp_ConsultaGrupos As New frmPdp_ConsultaGrupos
        frmPdp_ConsultaGrupos.ShowDialog()
        frmPdp_ConsultaGrupos.Dispose()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Call Procesa_grid()

            txtSel.Focus()
        End If
    End Sub

    ''' <summary>
    ''' modAc is reset to 0 before the selection dialog opens; modClaveSel is read after it closes.
    ''' </summary>
    Private Sub mnuSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSel.Click
        modAc = 0
        Dim frmPdp_ConsultaSelecciones As New frmPdp_ConsultaSelecciones
        frmPdp_ConsultaSelecciones.ShowDialog()
        frmPdp_ConsultaSelecciones.Dispose()
        If modClaveSel = "" Then
            txtSel.Focus()
        Else
            txtSel.Text = modClaveSel
            Call Procesa_grid()
            txtNombre.Focus()
        End If
    End Sub

    ''' <summary>
    ''' modTip and modTipIns are set before the dialog opens. The returned modClaveIns is split into
    ''' its first character for txtTip and the rest for txtIns, for example '100042' into '1' and
    ''' '00042'.
    ''' </summary>
    Private Sub mnuIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIns.Click
        modTip = 1
        modTipIns = 0
        Dim frmPdp_ConsultaInsumos As New frmPdp_ConsultaInsumos
        frmPdp_ConsultaInsumos.ShowDialog()
        frmPdp_ConsultaInsumos.Dispose()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            txtTip.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            strClaveIns = modClaveIns
            ' Leer_Ins rebuilds strClaveIns from the two boxes and refreshes strNomIns, which the
            ' printed title uses.
            Call Leer_Ins()
            Call Proceso_Filtrar()
            txtGpo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same flow for basics: modClaveBas is split into type and code and looked up by Leer_Bas.
    ''' strClaveIns is copied from modClaveBas here because Leer_Bas only sets strClaveBas.
    ''' </summary>
    Private Sub mnuBas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBas.Click
        modTip = 1
        Dim frmPdp_ConsultarBasicos As New frmPdp_ConsultarBasicos
        frmPdp_ConsultarBasicos.ShowDialog()
        frmPdp_ConsultarBasicos.Dispose()
        If modClaveBas = "" Then
            txtIns.Focus()
        Else
            txtTip.Text = Mid(modClaveBas, 1, 1)
            txtIns.Text = Mid(modClaveBas, 2)
            strClaveIns = modClaveBas
            Call Leer_Bas()
            Call Proceso_Filtrar()
            txtGpo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Full refresh in a fixed order: Exhibe_grid reloads fresh rows, Calcular_CostoRecetas fills
    ''' their cost columns, Filtra_Receta sets aFil against strClaveIns, and only then does
    ''' Procesa_grid apply the filter that reads aFil and aPoc. In any other order the filter would
    ''' run on stale or empty columns.
    ''' </summary>
    Private Sub Proceso_Filtrar()
        Cursor.Current = Cursors.WaitCursor
        Exhibe_grid()
        Call Calcular_CostoRecetas()
        Call Filtra_Receta()
        Call Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clicking or moving to another cell highlights the whole current row; an index of -1 means
    ''' there is no row.
    ''' </summary>
    Private Sub grdIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIns.Click, grdIns.CurrentCellChanged
        Try
            If grdIns.CurrentRowIndex <> -1 Then
                grdIns.Select(grdIns.CurrentRowIndex)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the current row's key in modClaveRec and closes the form, which returns the choice to
    ''' the caller.
    ''' </summary>
    Private Sub grdIns_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdIns.DoubleClick
        Try
            If grdIns.CurrentRowIndex <> -1 Then
                Call Asigna_campos()
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unbinds first and rebinds only when rows remain, so a filter that matches nothing leaves the
    ''' grid empty; lblReg always shows the filtered count.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdIns.DataSource = Nothing
        If davRec.Count > 0 Then grdIns.DataSource = davRec
        lblReg.Text = davRec.Count.ToString()
    End Sub

    ''' <summary>
    ''' Builds a DataView RowFilter from the controls, joining with AND only the clauses whose
    ''' control has a value. For example, name 'pan', group '007' and type index 2 give (aDes LIKE
    ''' '*pan*') AND (aGpo = '007') AND (aTip = '2').
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        ' The name may match anywhere in aDes; quotes are doubled after EscapaLike, so the typed
        ' text cannot close the literal.
        strFilNombre = "(aDes LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilIns = "(aFil = " & PreparaStr("1") & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' aSel is read as a string of flags: txtSel '003' gives Val 3, so the third character of
        ' aSel must be '1'.
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"
        ' The operator is taken verbatim from cmbSigno's text, so for example '<' with '30' gives
        ' (aPoc <'30').
        strFilPorCto = "(aPoc " & cmbSigno.Text & PreparaStr(cmbPorCto.Text) & ")"
        ' Compares aTip with the type combo's index as text, so the combo's item order must follow
        ' the aTip codes.
        strFilTipRec = "(aTip = " & PreparaStr(cmbTip.SelectedIndex.ToString) & ")"

        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
        If txtSel.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If
        ' Keeps only the recipes that Filtra_Receta marked as containing the chosen ingredient or
        ' basic.
        If strClaveIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        ' Index 0 of cmbSigno means no cost-percentage condition.
        If cmbSigno.SelectedIndex > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilPorCto
            Else
                strFiltro = strFiltro & " AND " & strFilPorCto
            End If
        End If
        ' Index 5 means no type condition; Inicializar_filtros selects it by default.
        If cmbTip.SelectedIndex <> 5 Then
            If strFiltro = "" Then
                strFiltro = strFilTipRec
            Else
                strFiltro = strFiltro & " AND " & strFilTipRec
            End If
        End If

        ' A malformed expression raises here and is swallowed without a message.
        Try
            davRec.RowFilter = strFiltro
        Catch ex As Exception
        End Try

        ' The expression is published in modStrFiltro even when the view rejected it.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdIns.Enabled = False
        Me.NuevoToolStripButton1.Enabled = False
        Me.InsertarToolStripButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Raises when no row is current (index -1); both callers catch that and keep the form open.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveRec = davRec.Item(grdIns.CurrentRowIndex()).Item("aCve").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdIns, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Looks the key up in OpeIns. A row that is found sets bolExisteIns and stores its column 1,
    ''' trimmed, in strNomIns, or an empty name when that column cannot be read as a string.
    ''' </summary>
    Private Sub Leer_Ins()
        strClaveIns = txtTip.Text & txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' PreparaStr quotes the key and doubles single quotes; an empty key becomes NULL,
            ' which matches no row, so bolExisteIns stays False.
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & _
                PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                If darIns.Read() Then
                    Try
                        strNomIns = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The connection is closed and disposed after every call; the next call sets its
            ' ConnectionString again.
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each recipe row, sets aFil to '1' when strClaveIns appears in one of its basic lines
    ''' (Busca_Basicos) or directly in its own lines (Busca_Insumo), and to '0' otherwise. Only one
    ''' level of basics is searched. Table rows are read by position up to davRec.Count, which
    ''' matches because Exhibe_grid has just built an unfiltered view.
    ''' </summary>
    Private Sub Filtra_Receta()
        ' strCveIns keeps the type digit that ImprimirToolStripButton_Click uses to title the
        ' report as basic or ingredient.
        strCveIns = txtTip.Text & txtIns.Text

        For intI = 0 To davRec.Count - 1
            Try
                dr1 = dasRec.Tables("grdIns").Rows(intI)
                strClaveRec = dr1("aCve")

                Call Busca_Basicos()

                ' Each search overwrites bolExisteIns, so the flag must be tested straight after
                ' the call that set it.
                If bolExisteIns = True Then
                    Try
                        dr1("aFil") = "1"
                    Catch ex As Exception
                    End Try
                    GoTo L0
                End If

                Call Busca_Insumo()

                If bolExisteIns = True Then
                    Try
                        dr1("aFil") = "1"
                    Catch ex As Exception
                    End Try
                    GoTo L0
                End If
                ' Reached only when neither search found the key.
                Try
                    dr1("aFil") = "0"
                Catch ex As Exception
                End Try
L0:
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Checks whether OpeCdx has a line for recipe strClaveRec with ingredient strClaveIns; only
    ''' whether a row exists is used.
    ''' </summary>
    Private Sub Busca_Insumo()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeCdx WHERE OpeCdx_Cve = " & _
                PreparaStr(strClaveRec) & " AND OpeCdx_Ins = " & _
                PreparaStr(strClaveIns)

            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                bolExisteIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same check with the basic strClaveBas as owner, used to look one level inside a recipe's
    ''' basics.
    ''' </summary>
    Private Sub Busca_Insumo2()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeCdx WHERE OpeCdx_Cve = " & _
                PreparaStr(strClaveBas) & " AND OpeCdx_Ins = " & _
                PreparaStr(strClaveIns)

            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows = True Then
                bolExisteIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Loads the recipe's lines and, for each line whose key starts with '4' (the type looked up in
    ''' OpeBas), asks Busca_Insumo2 whether that basic holds strClaveIns. It stops at the first hit
    ''' with bolExisteIns True, and lines that raise are skipped.
    ''' </summary>
    Private Sub Busca_Basicos()
        Call Carga_Receta()
        bolExisteIns = False
        For intJ = 0 To davInsRec.Count - 1
            Try
                dr2 = dasInsRec.Tables("tblInsRec").Rows(intJ)
                strClaveBas = dr2("aIns")

                If Mid(strClaveBas, 1, 1) = "4" Then
                    Call Busca_Insumo2()
                    If bolExisteIns = True Then Exit For
                End If

            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Fills davInsRec with strClaveRec's lines from vwRecRec; a new DataSet is made on each call,
    ''' so the view always belongs to the latest recipe.
    ''' </summary>
    Private Sub Carga_Receta()
        Try
            cnnBDOpeInsRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeInsRec.Open()

            strInsRec = "SELECT * FROM vwRecRec WHERE aRec = " & _
            PreparaStr(strClaveRec)

            dapInsRec.SelectCommand = New SqlCommand(strInsRec, cnnBDOpeInsRec)

            dasInsRec = New DataSet()
            dapInsRec.Fill(dasInsRec, "tblInsRec")
            datInsRec = dasInsRec.Tables("tblInsRec")
            If Not dasInsRec Is Nothing Then
                davInsRec = New DataView
                davInsRec = dasInsRec.Tables("tblInsRec").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " _
                & Err.Number & " " & Err.Description, _
                "Error", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Finally
            dapInsRec.Dispose()
            dasInsRec.Dispose()
            cnnBDOpeInsRec.Close()
            cnnBDOpeInsRec.Dispose()
        End Try
    End Sub

    Private Sub Calcular_CostoBasicos()

        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()
        For intII = 0 To davInsRec.Count - 1
            Try
                dr4 = dasInsRec.Tables("tblInsRec").Rows(intII)

                Try
                    If Mid(dr4("aIns"), 1, 1) = "4" Then
                        strClaveBas = dr4("aIns")
                        Call Leer_Basico()
                        Call Calcular_CostoUnitarioBasico()
                        dr4("aPan") = decCtoBas / decFr
                    End If
                Catch ex As Exception
                End Try

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub

    Private Sub Leer_Basico()
        Try
            BolExisteBas = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & _
                PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows = True Then
                If darBas.Read() Then
                    Try
                        dr4("aDes") = darBas.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        dr4("aUni") = darBas.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        decFr = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFr = 1
                    End Try

                    BolExisteBas = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Calcular_CostoUnitarioBasico()
        Try
            strCdxBas = "SELECT * FROM vwCdx WHERE aCve = " & _
            PreparaStr(strClaveBas)

            dapCdxBas.SelectCommand = New SqlCommand(strCdxBas, cnnBDOpeCdx)

            dasCdxBas = New DataSet()
            dapCdxBas.Fill(dasCdxBas, "tblCdxBas")
            datCdxBas = dasCdxBas.Tables("tblCdxBas")
            If Not dasCdxBas Is Nothing Then
                davCdxBas = New DataView
                davCdxBas = dasCdxBas.Tables("tblCdxBas").DefaultView
                decCtoBas = 0
                For intJJ = 0 To davCdxBas.Count - 1
                    Try
                        dr5 = dasCdxBas.Tables("tblCdxBas").Rows(intJJ)
                        Try
                            decCtoBas += dr4("aVol") * dr4("aPan")
                        Catch ex As Exception
                        End Try

                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " _
                & Err.Number & " " & Err.Description, _
                "Error", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Finally
            dapCdxBas.Dispose()
            dasCdxBas.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as Leer_Ins but against OpeBas, keyed by strClaveBas from the two boxes. It
    ''' reports through the same bolExisteIns flag, so txtIns_TextChanged tests one flag on either
    ''' path.
    ''' </summary>
    Private Sub Leer_Bas()
        strClaveBas = txtTip.Text & txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & _
                PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows = True Then
                If darBas.Read() Then
                    Try
                        strNomIns = darBas.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteGpo when OpeGpo has a row with the group code as typed; no columns are read.
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & _
                PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows = True Then
                bolExisteGpo = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same existence check in OpeSel for the selection code.
    ''' </summary>
    Private Sub Leer_Sel()
        bolExisteSel = False
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()
            strSel = "SELECT * FROM OpeSel WHERE OpeSel_Clave = " & _
                PreparaStr(txtSel.Text)
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader
            If darSel.HasRows = True Then
                bolExisteSel = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads every vwRec row into a new DataSet and binds its default view, so cost, aFil and
    ''' image values computed earlier are discarded and must be computed again.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strRec = "SELECT * FROM vwRec "

            dapRec.SelectCommand = New SqlCommand(strRec, cnnBDOpe)

            dasRec = New DataSet()
            dapRec.Fill(dasRec, "grdIns")
            datRec = dasRec.Tables("grdIns")
            If Not dasRec Is Nothing Then
                davRec = New DataView
                davRec = dasRec.Tables("grdIns").DefaultView
                grdIns.DataSource = davRec
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, _
                "Error", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Finally
            dapRec.Dispose()
            dasRec.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Sits outside the Try; when the fill fails, davRec is still the previous view and the
        ' label shows its count.
        lblReg.Text = davRec.Count.ToString()
    End Sub

    'llamamos al componente de costo basico con la clave de la receta en su propiedad y obtenems el costo en su propiedad
    Private Sub Calcular_CostoRecetas()

        ' Costs each grid row in turn with cnnBDOpeCdx open for the whole pass. It writes aCmp,
        ' aCmo, aCeq, aCdi, aCmi, aCuh, aCin, aCun, aPoc, aVei, aVi1, aVi2 and the row's picture.
        ' Rows are read by table position up to davRec.Count, which matches only while the view is
        ' unfiltered, as it is right after Exhibe_grid.
        cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdx.Open()
        For intI = 0 To davRec.Count - 1
            Try
                dr1 = dasRec.Tables("grdIns").Rows(intI)

                Try

                    strClaveRec = dr1("aCve")

                    Try
                        ' A null or non-numeric aPmi, aPc1 or aPc2 defaults to 0; aVen defaults to
                        ' 1, so the aPoc division has a non-zero divisor.
                        decPmi = dr1("aPmi")
                    Catch ex As Exception
                        decPmi = 0
                    End Try
                    Try
                        decPreVta = dr1("aVen")
                    Catch ex As Exception
                        decPreVta = 1
                    End Try

                    Try
                        decPorCto1 = dr1("aPc1")
                    Catch ex As Exception
                        decPorCto1 = 0
                    End Try

                    Try
                        decPorCto2 = dr1("aPc2")
                    Catch ex As Exception
                        decPorCto2 = 0
                    End Try

                    ' The accumulators are fields, so they are zeroed for each recipe before
                    ' Calcular_CostoUnitarioReceta adds to them.
                    decCtoMap = 0
                    decCtoMao = 0
                    decCtoEqu = 0
                    decCtoDir = 0
                    decManInt = 0
                    decUsoHer = 0
                    decCtoInd = 0
                    decCtoUni = 0

                    Call Calcular_CostoUnitarioReceta()
                    dr1("aCmp") = decCtoMap
                    dr1("aCmo") = decCtoMao
                    dr1("aCeq") = decCtoEqu
                    dr1("aCdi") = decCtoDir
                    dr1("aCmi") = decManInt
                    dr1("aCuh") = decUsoHer
                    dr1("aCin") = decCtoInd
                    dr1("aCun") = decCtoUni
                    ' Cost as a percentage of the sale price, for example unit cost 30 and aVen
                    ' 120 give 25. An aVen stored as 0 makes this division raise, and the inner
                    ' Catch leaves aPoc and the later columns of that row unwritten.
                    dr1("aPoc") = (decCtoUni / decPreVta) * 100
                    ' Sale price plus modDecIva percent, for example 120 with modDecIva 10 gives
                    ' 132.
                    dr1("aVei") = decPreVta * (1 + (modDecIva / 100))

                    ' Appending "" turns a null aImg into an empty name, and for that
                    ' Cargar_Imagen falls back to the default picture.
                    strNomImg = dr1("aImg") & ""
                    Call Cargar_Imagen()
                    ' Price at which the unit cost would be aPc1 percent of it, plus modDecIva;
                    ' for example cost 30, aPc1 25 and modDecIva 10 give (3000 / 25) × 1.10 = 132.
                    ' A zero percentage writes 0 instead of dividing.
                    If decPorCto1 = 0 Then
                        dr1("aVi1") = 0
                    Else
                        dr1("aVi1") = ((decCtoUni * 100) / decPorCto1) * (1 + (modDecIva / 100))
                    End If

                    If decPorCto2 = 0 Then
                        dr1("aVi2") = 0
                    Else
                        dr1("aVi2") = ((decCtoUni * 100) / decPorCto2) * (1 + (modDecIva / 100))
                    End If

                Catch ex As Exception
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        cnnBDOpeCdx.Close()
        cnnBDOpeCdx.Dispose()
    End Sub

    'llamamos al componente de costo basico con la clave de la receta en su propiedad y obtenems el costo en su propiedad
    Private Sub Calcular_CostoUnitarioReceta()
        ' Sums the recipe's vwCdx lines by the first character of the line key: 0, 1 and 4 go to
        ' decCtoMap, 2 to decCtoMao and 3 to decCtoEqu, and any other leading character adds
        ' nothing. Each line costs aVol raised by aPde percent, times a unit price.
        Try
            strCdx = "SELECT * FROM vwCdx WHERE aCve = " & _
            PreparaStr(strClaveRec)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                decCtoRec = 0
                For intJ = 0 To davCdx.Count - 1
                    Try
                        dr2 = dasCdx.Tables("tblCdx").Rows(intJ)
                        Try
                            decPde = dr2("aPde")
                        Catch ex As Exception
                            decPde = 0
                        End Try
                        ' Lines whose key starts with '4' take their unit price from claCtoBas's
                        ' cost divided by decFr. For example aVol 2, aPde 10, CostoBasico 50 and
                        ' decFr 5 give 2 × 1.1 × 10 = 22, added to decCtoMap.
                        If Mid(dr2("aIns"), 1, 1) = "4" Then
                            strClaveBas = dr2("aIns")
                            claCtoBas.ClaveBasico = strClaveBas
                            claCtoBas.Calcular_CostoBasico()
                            decCtoBas = claCtoBas.CostoBasico
                            ' Leer_decFr changes decFr only when the basic's OpeBas row exists, so
                            ' a missing row reuses the previous basic's value. A decFr of 0
                            ' raises, and the line is reported and skipped.
                            Call Leer_decFr()
                            decCto = (dr2("aVol") * (1 + (decPde / 100))) * (decCtoBas / decFr)

                            Select Case Val(Mid(dr2("aIns"), 1, 1))
                                Case 0, 1, 4
                                    decCtoMap += decCto
                                Case 2
                                    decCtoMao += decCto
                                Case 3
                                    decCtoEqu += decCto
                            End Select
                        Else

                            Try
                                ' Other lines use aPan from the view as the unit price, for
                                ' example aVol 3, aPde 0 and aPan 4 give 12. A null value makes
                                ' the line add nothing, without any message.
                                decCto = (dr2("aVol") * (1 + (decPde / 100))) * dr2("aPan")

                                Select Case Val(Mid(dr2("aIns"), 1, 1))
                                    Case 0, 1, 4
                                        decCtoMap += decCto
                                    Case 2
                                        decCtoMao += decCto
                                    Case 3
                                        decCtoEqu += decCto
                                End Select
                            Catch ex As Exception
                            End Try
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next

                ' Derived from the sums: decManInt is aPmi percent of decCtoMao, decUsoHer is
                ' modDecUsoHer percent of decCtoMao and decCtoInd is modDecInd percent of
                ' decCtoMap. For example Map 100, Mao 50, Equ 10, aPmi 10, modDecUsoHer 4 and
                ' modDecInd 5 give 5, 2 and 5, so decCtoUni = 160 + 12 = 172.
                decCtoDir = decCtoMap + decCtoMao + decCtoEqu
                decManInt = decCtoMao * (decPmi / 100)
                decUsoHer = decCtoMao * (modDecUsoHer / 100)
                decCtoInd = decCtoMap * (modDecInd / 100)
                decCtoUni = decCtoMap + decCtoMao + decCtoEqu + decManInt + decUsoHer + decCtoInd
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads column 9 of strClaveBas's OpeBas row into decFr, falling back to 1 when that column
    ''' cannot be read as a decimal; with no row, decFr keeps its previous value.
    ''' </summary>
    Private Sub Leer_decFr()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & _
                PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpe)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpe)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows = True Then
                If darBas.Read() Then
                    Try
                        decFr = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFr = 1
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            darBas.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every vwRecRec line, unfiltered, for the analytic report; Calcular_CostoDeBasicos and
    ''' Ejecuta_Filtro then fill in and filter davCdxRec.
    ''' </summary>
    Private Sub Leer_CdxRec()
        Try
            cnnBDOpeCdxRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxRec.Open()

            strCdxRec = "SELECT * FROM vwRecRec"

            dapCdxRec.SelectCommand = New SqlCommand(strCdxRec, cnnBDOpeCdxRec)

            dasCdxRec = New DataSet()
            dapCdxRec.Fill(dasCdxRec, "tblCdxRec")
            datCdxRec = dasCdxRec.Tables("tblCdxRec")
            If Not dasCdxRec Is Nothing Then
                davCdxRec = New DataView
                davCdxRec = dasCdxRec.Tables("tblCdxRec").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " _
                & Err.Number & " " & Err.Description, _
                "Error", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Finally
            dapCdxRec.Dispose()
            dasCdxRec.Dispose()
            cnnBDOpeCdxRec.Close()
            cnnBDOpeCdxRec.Dispose()
        End Try
    End Sub

    Private Sub Calcular_CostoDeBasicos()

        cnnBDOpeRec.ConnectionString = modstrcnnBDOpe
        cnnBDOpeRec.Open()
        For intI = 0 To davCdxRec.Count - 1
            Try
                dr1 = dasCdxRec.Tables("tblCdxRec").Rows(intI)
                If Mid(dr1("aIns"), 1, 1) = "4" Then
                    strClaveBas = dr1("aIns")
                    Call Lee_Basico()
                    Call Calcula_CostoUnitarioBasico()
                    dr1("aPan") = decCtoBas / decFr
                End If

                ' Without the & "" used in Calcular_CostoRecetas, a null aImg raises here, and the
                ' Catch skips that line's picture.
                strNomImg = dr1("aImg")
                Call Cargar_Imagen()
            Catch ex As Exception
            End Try
        Next
        cnnBDOpeRec.Close()
        cnnBDOpeRec.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the picture named by strNomImg from the recipe bitmap folder, or the default picture
    ''' when that file is absent, and stores its bytes in aJpg of the row dr1 points at. An empty
    ''' name gives a folder path rather than a file, so it also takes the default. On failure aJpg
    ''' is left as it was.
    ''' </summary>
    Private Sub Cargar_Imagen()
        Try
            If System.IO.File.Exists("C:\SierraDocs\BitMaps\Recetas\" & strNomImg) Then
                fs = New FileStream("C:\SierraDocs\BitMaps\Recetas\" & strNomImg, FileMode.Open)
            Else
                fs = New FileStream("C:\SierraDocs\Imag\sierra1x.png", FileMode.Open)
            End If

            br = New BinaryReader(fs)

            'Creates an array for the image.
            Dim array(CInt(fs.Length)) As Byte
            'Reads the contents of the stream into the array.
            array = br.ReadBytes(Convert.ToInt32(fs.Length))
            'Places the array in the columns foto 
            dr1("aJpg") = array
        Catch ex As Exception
        Finally
            'Closes the stream.
            If Not br Is Nothing Then br.Close()
            If Not fs Is Nothing Then fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads basic strClaveBas from OpeBas on its own connection. It writes column 1 into aDin and
    ''' column 2 into aUin of dr1's row, and column 9 into decFr, which falls back to 1 when that
    ''' column cannot be read.
    ''' </summary>
    Private Sub Lee_Basico()
        Try
            BolExisteBas = False
            cnnBDOpeBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeBas.Open()
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & _
                PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpeBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpeBas)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows = True Then
                If darBas.Read() Then
                    Try
                        dr1("aDin") = darBas.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        dr1("aUin") = darBas.GetString(2).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        decFr = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFr = 1
                    End Try

                    BolExisteBas = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            darBas.Close()
            cnnBDOpeBas.Close()
            cnnBDOpeBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unit cost of basic strClaveBas: the sum of aVol × aPan over its vwCdx lines, where lines
    ''' with null values add nothing; it opens and closes its own connection on each call.
    ''' </summary>
    Private Sub Calcula_CostoUnitarioBasico()
        cnnBDOpeCdxBas.ConnectionString = modstrcnnBDOpe
        cnnBDOpeCdxBas.Open()
        Try
            strCdxBas = "SELECT * FROM vwCdx WHERE aCve = " & _
            PreparaStr(strClaveBas)

            dapCdxBas.SelectCommand = New SqlCommand(strCdxBas, cnnBDOpeCdxBas)

            dasCdxBas = New DataSet()
            dapCdxBas.Fill(dasCdxBas, "tblCdxBas")
            datCdxBas = dasCdxBas.Tables("tblCdxBas")
            If Not dasCdxBas Is Nothing Then
                davCdxBas = New DataView
                davCdxBas = dasCdxBas.Tables("tblCdxBas").DefaultView
                decCtoBas = 0
                For intJ = 0 To davCdxBas.Count - 1
                    Try
                        dr2 = dasCdxBas.Tables("tblCdxBas").Rows(intJ)
                        Try
                            decCtoBas += dr2("aVol") * dr2("aPan")
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " _
                & Err.Number & " " & Err.Description, _
                "Error", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Finally
            dapCdxBas.Dispose()
            dasCdxBas.Dispose()
            cnnBDOpeCdxBas.Close()
            cnnBDOpeCdxBas.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same clauses as Ejecuta_Proceso but applies them to davCdxRec, the line-level
    ''' view of the analytic report.
    ''' </summary>
    Private Sub Ejecuta_Filtro()

        strFilNombre = "(aDes LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFilIns = "(aFil = " & PreparaStr("1") & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        strFilSel = "(SUBSTRING(aSel," & Val(txtSel.Text) & ",1) = " & PreparaStr(1) & ")"

        strFilPorCto = "(aPoc " & cmbSigno.Text & PreparaStr(cmbPorCto.Text) & ")"
        strFilTipRec = "(aTip = " & PreparaStr(cmbTip.SelectedIndex.ToString) & ")"

        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If
        If txtSel.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If
        If strClaveIns <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilIns
            Else
                strFiltro = strFiltro & " AND " & strFilIns
            End If
        End If
        If cmbSigno.SelectedIndex > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilPorCto
            Else
                strFiltro = strFiltro & " AND " & strFilPorCto
            End If
        End If
        If cmbTip.SelectedIndex <> 5 Then
            If strFiltro = "" Then
                strFiltro = strFilTipRec
            Else
                strFiltro = strFiltro & " AND " & strFilTipRec
            End If
        End If

        ' vwRecRec brings aFil and aPoc empty: each line takes its recipe's mark and cost percentage
        ' from the grid rows that Filtra_Receta and Calcular_CostoRecetas filled.
        For Each drwLin As DataRow In datCdxRec.Rows
            For Each drwRec As DataRow In dasRec.Tables("grdIns").Rows
                If drwRec("aCve") = drwLin("aRec") Then drwLin("aFil") = drwRec("aFil") : drwLin("aPoc") = drwRec("aPoc")
            Next
        Next

        Try
            ' Errors from the expression are swallowed, as in Ejecuta_Proceso.
            davCdxRec.RowFilter = strFiltro
        Catch ex As Exception
        End Try

        modStrFiltro = strFiltro
    End Sub

    ''' <summary>
    ''' Setting these controls raises their change handlers, which refilter. With all boxes empty,
    ''' cmbSigno at 0 and cmbTip at 5, the resulting filter is empty and shows every row.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        txtGpo.Text = ""
        txtSel.Text = ""

        txtTip.Text = ""
        txtIns.Text = ""
        ' Clearing strClaveIns drops the aFil clause from both filters.
        strClaveIns = ""
        strNomIns = ""
        strGpoSel = ""

        ErrorProv.SetError(txtGpo, "")

        ErrorProv.SetError(txtSel, "")

        cmbSigno.SelectedIndex = 0
        cmbPorCto.SelectedIndex = 0
        cmbTip.SelectedIndex = 5
        chkReceta.Checked = False
    End Sub

    ''' <summary>
    ''' Loads vwTipos and then fills the type combo from it through Carga_CmbTip.
    ''' </summary>
    Private Sub Cargar_CmbTip()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strTip = "SELECT * FROM vwTipos "

            dapTip.SelectCommand = _
            New SqlCommand(strTip, cnnBDOpe)

            dasTip = New DataSet()
            dapTip.Fill(dasTip, "tblTip")
            datTip = dasTip.Tables("tblTip")
            If Not dasTip Is Nothing Then
                davTip = New DataView
                davTip = dasTip.Tables("tblTip").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, _
       "Error", MessageBoxButtons.OK, _
       MessageBoxIcon.Error)
        Finally
            dapTip.Dispose()
            dasTip.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

        Call Carga_CmbTip()
    End Sub

    Private Sub Carga_CmbTip()
        cmbTip.Items.Clear()  'Limpiar lista antes
        For intI = 0 To davTip.Count - 1
            Try
                dr1 = dasTip.Tables("tblTip").Rows(intI)
                cmbTip.Items.Add(dr1("ades"))
            Catch ex As Exception
            End Try
        Next
        cmbTip.Items.Add("Todos")
    End Sub

    ''' <summary>
    ''' Fills cmbPorCto with '0' to '99', one hundred items in all.
    ''' </summary>
    Private Sub Carga_Combo()
        'Filtros de costo inferior y superior
        intI = 0
        Do
            cmbPorCto.Items.Add(intI.ToString())
            intI += 1
        Loop Until intI = 100
    End Sub

    'Funciones

    Private Function PreparaStr(ByVal strValor As String) As String

        ' Blank input yields the unquoted word NULL; any other value has its quotes doubled and is
        ' trimmed and wrapped, for example " O'Neil " becomes 'O''Neil'.
        If strValor.Trim() = "" Then
            Return "NULL"
        End If

        'sustituir comilla sencilla por dos comillas sencillas()

        strValor = Replace(strValor, "'", "''")

        'encerrar entre comillas sencillas
        Return "'" & strValor.Trim() & "'"
    End Function

    ''' <summary>
    ''' Resets the filters and refilters without reloading, so aFil marks stay in the rows but stop
    ''' applying once strClaveIns is empty.
    ''' </summary>
    Private Sub NuevoToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor

        Inicializar_filtros()
        Procesa_grid()
        Call Proceso_Unselect()
        Try
            grdIns.UnSelect(0)
        Catch ex As Exception
        End Try
        txtNombre.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deselects every row index of the view; indexes the grid cannot select raise and are ignored.
    ''' </summary>
    Private Sub Proceso_Unselect()
        For intI = 0 To davRec.Count - 1
            Try
                grdIns.UnSelect(intI)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Same return path as a double click; with no current row Asigna_campos raises and the form
    ''' stays open.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            Call Asigna_campos()
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the shared report inputs, picks the report from modRepRec and chkReceta, and shows the
    ''' report form over the chosen view.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        If strClaveIns <> "" Then
            ' The title says basic or ingredient according to the type digit in strCveIns, which
            ' Filtra_Receta set last.
            If Mid(strCveIns, 1, 1) = "4" Then
                modTit = "Contienen básico: " & strClaveIns & " " & strNomIns.Trim
            Else
                modTit = "Contienen insumo: " & strClaveIns & " " & strNomIns.Trim
            End If

        Else
            modTit = ""

        End If
        ' Group and selection go into modGpoSel, for example 'G007  S003', or just one part when
        ' the other box is empty.
        strGpoSel = ""
        If txtGpo.Text <> "" Then
            strGpoSel = "G" & txtGpo.Text
        End If

        If txtSel.Text <> "" Then
            If strGpoSel = "" Then
                strGpoSel = "S" & txtSel.Text
            Else
                strGpoSel = strGpoSel & "  " & "S" & txtSel.Text
            End If
        End If
        modGpoSel = strGpoSel
        modMarTip = "M" & cmbSigno.Text & cmbPorCto.Text & "   " & cmbTip.SelectedItem

        ' Each case maps to a report number, and a checked chkReceta picks the alternate: 6→23,
        ' 10→18, 11→19, 12→20, 13→21, 14→22, 24→25.
        Select Case modRepRec
            Case 6
                If chkReceta.Checked = False Then
                    modRep = 6
                    strMsg = "Precios de venta"
                Else
                    modRep = 23
                    strMsg = "Precios de venta sin costo"
                End If
                Try
                    ' The report reads the grid's view with its current filter, so only the rows
                    ' on screen are printed.
                    modDataView = davRec
                    Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
                    frmPdp_ImpReportes.ShowDialog()
                    frmPdp_ImpReportes.Dispose()

                    strTipo = "R"
                    strActividad = "Reporte: Recetas " & strMsg
                    Call Registra_seguridad()

                Catch ex As Exception
                End Try

            Case 10
                If chkReceta.Checked = False Then
                    modRep = 10
                    strMsg = "Analítico"
                Else
                    modRep = 18
                    strMsg = "Analítico sin costo"
                End If
                Try
                    ' The analytic report works on recipe lines: it loads them, costs their basics
                    ' and pictures, then copies aFil and aPoc into them and filters them like the
                    ' grid.
                    Call Leer_CdxRec()
                    Call Calcular_CostoDeBasicos()
                    Call Ejecuta_Filtro()

                    modDataView = davCdxRec
                    Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
                    frmPdp_ImpReportes.ShowDialog()
                    frmPdp_ImpReportes.Dispose()

                    strTipo = "R"
                    strActividad = "Reporte: Recetas " & strMsg
                    Call Registra_seguridad()

                Catch ex As Exception
                End Try

            Case 11
                If chkReceta.Checked = False Then
                    modRep = 11
                    strMsg = "Análisis de costos"
                Else
                    modRep = 19
                    strMsg = "Análisis de costos sin costo"
                End If
                Try
                    modDataView = davRec
                    Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
                    frmPdp_ImpReportes.ShowDialog()
                    frmPdp_ImpReportes.Dispose()

                    strTipo = "R"
                    strActividad = "Reporte: Recetas " & strMsg
                    Call Registra_seguridad()

                Catch ex As Exception
                End Try

            Case 12
                If chkReceta.Checked = False Then
                    modRep = 12
                    strMsg = "Costo directo"
                Else
                    modRep = 20
                    strMsg = "Costo directo sin costos"
                End If
                Try
                    modDataView = davRec
                    Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
                    frmPdp_ImpReportes.ShowDialog()
                    frmPdp_ImpReportes.Dispose()

                    strTipo = "R"
                    strActividad = "Reporte: Recetas " & strMsg
                    Call Registra_seguridad()

                Catch ex As Exception
                End Try

            Case 13
                If chkReceta.Checked = False Then
                    modRep = 13
                    strMsg = "Costo unitario"
                Else
                    modRep = 21
                    strMsg = "Costo unitario sin costos"
                End If
                Try
                    modDataView = davRec
                    Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
                    frmPdp_ImpReportes.ShowDialog()
                    frmPdp_ImpReportes.Dispose()

                    strTipo = "R"
                    strActividad = "Reporte: Recetas " & strMsg
                    Call Registra_seguridad()

                Catch ex As Exception
                End Try

            Case 14
                If chkReceta.Checked = False Then
                    modRep = 14
                    strMsg = "Solo costo unitario"
                Else
                    modRep = 22
                    strMsg = "Solo costo unitario sin costos"
                End If
                Try
                    modDataView = davRec
                    Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
                    frmPdp_ImpReportes.ShowDialog()
                    frmPdp_ImpReportes.Dispose()

                    strTipo = "R"
                    strActividad = "Reporte: Recetas " & strMsg
                    Call Registra_seguridad()

                Catch ex As Exception
                End Try
            Case 24
                If chkReceta.Checked = False Then
                    modRep = 24
                    strMsg = "Análisis de márgenes"
                Else
                    modRep = 25
                    strMsg = "Análisis de márgenes sin costos"
                End If
                Try
                    modDataView = davRec
                    Dim frmPdp_ImpReportes As New frmPdp_ImpReportes
                    frmPdp_ImpReportes.ShowDialog()
                    frmPdp_ImpReportes.Dispose()

                    strTipo = "R"
                    strActividad = "Reporte: Recetas " & strMsg
                    Call Registra_seguridad()

                Catch ex As Exception
                End Try
        End Select
    End Sub

End Class
End Namespace
