' What the tests share: they begin behind the licence gate, setting in Module1 what the main menu's
' Load would have set (connections, user, options, year, month, company, parameters), each run in
' databases of its own on the SQL Server stand-in (port NZ_SQL_PORT, default 14330), and they
' answer the program's modal windows as a user would.

Friend Module Escenario
    Private ReadOnly strSufijo As String = Now.ToString("HHmmssfff")

    Public Function Cadena(ByVal strBase As String) As String
        Dim strPuerto As String = Environment.GetEnvironmentVariable("NZ_SQL_PORT")
        If String.IsNullOrEmpty(strPuerto) Then strPuerto = "14330"
        Return "Data Source=127.0.0.1," & strPuerto & ";User ID=sa;Password=x;Initial Catalog=" & strBase & ";POOLING=FALSE"
    End Function

    Public Sub Prepara()
        ' What the last test's windows left is finalized now, while no window draws: Mono's finalizers
        ' free a control's drawing buffers through Xlib, which is not safe while a window draws.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        modstrBDOpe = "BDOpe_" & strSufijo & "_2026"
        modstrcnnBDOpe = Cadena(modstrBDOpe)
        modstrBDSEG = "BDSeg_" & strSufijo
        modstrCnnBDSEG = Cadena(modstrBDSEG)
        modstrBDPdv = "BDPdv_" & strSufijo
        modstrcnnBDPdv = Cadena(modstrBDPdv)
        modstrBDCnt = "BDCnt_" & strSufijo & "_2026"
        modstrcnnBDCnt = Cadena(modstrBDCnt)
        modClaveUsuarioAcceso = "0001"
        modNombreUsuarioAcceso = "SUPERVISOR"
        modOpciones = StrDup(100, "1")
        modAno = "2026"
        modMesOpe = "01"
        modNomMes = "Enero"
        modDia = "31"
        modNombreEmpresa = "COCINA CENTRAL"
        modVecCom = StrDup(250, "0")
        modVecFac = StrDup(250, "0")
        modVecRep = StrDup(250, "0")
        modTca = 1
        modStaRep = 0
        modRep = 0
        mVecCnx = StrDup(10, "0")
    End Sub

    Public Function Ejecuta(ByVal strSql As String, Optional ByVal strCadena As String = Nothing) As Integer
        Using cnn As New SqlConnection(If(strCadena, modstrcnnBDOpe))
            cnn.Open()
            Return New SqlCommand(strSql, cnn).ExecuteNonQuery()
        End Using
    End Function

    Public Function Consulta(ByVal strSql As String, Optional ByVal strCadena As String = Nothing) As DataTable
        Dim tabla As New DataTable()
        Using cnn As New SqlConnection(If(strCadena, modstrcnnBDOpe))
            Call New SqlDataAdapter(strSql, cnn).Fill(tabla)
        End Using
        Return tabla
    End Function

    ''' <summary>Position in the view of the row whose aCve is given.</summary>
    Public Function Fila(ByVal dav As DataView, ByVal strCve As String) As Integer
        For intI As Integer = 0 To dav.Count - 1
            If CStr(dav(intI)("aCve")).Trim = strCve Then Return intI
        Next
        Return -1
    End Function

    ''' <summary>Raises a control's Click (or another On… event) as a user's click would.</summary>
    Public Sub Evento(ByVal ctl As Control, Optional ByVal strEvento As String = "OnClick")
        GetType(Control).GetMethod(strEvento, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Answers, in order, the modal windows that the next action opens: each answer gets the window
    ''' (a MessageBox or a form shown with ShowDialog) and closes it; a window past the answers is
    ''' closed. Returns the windows' texts.
    ''' </summary>
    Public Function Responde(ByVal accion As Action, ByVal ParamArray respuestas() As Action(Of Form)) As List(Of String)
        Dim textos As New List(Of String)
        Dim abiertas As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        ' A window counts once it is still open at the next tick: a report window that prints and
        ' closes itself in its own Load is no window the user answers.
        Dim vistas As New HashSet(Of Form)
        Dim intSig As Integer = 0
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If frm.Visible AndAlso frm.Modal AndAlso Not abiertas.Contains(frm) AndAlso Not vistas.Add(frm) Then
                                         abiertas.Add(frm)
                                         Dim fld As FieldInfo = frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                         textos.Add(frm.Text & ": " & If(fld Is Nothing, frm.Name, CStr(fld.GetValue(frm))))
                                         intSig += 1
                                         If intSig <= respuestas.Length Then respuestas(intSig - 1)(frm) Else frm.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            accion()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        Return textos
    End Function

    ''' <summary>Clicks the button of a MessageBox whose text is given (e.g. "Yes", "OK").</summary>
    Public Function Boton(ByVal strTexto As String) As Action(Of Form)
        Return Sub(frm)
                   For Each ctl As Control In frm.Controls
                       If TypeOf ctl Is Button AndAlso ctl.Text.Replace("&", "") = strTexto Then CType(ctl, Button).PerformClick() : Exit Sub
                   Next
                   frm.Close()
               End Sub
    End Function
End Module
