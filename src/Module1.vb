Imports System.Management
Namespace NormeZa
''' <summary>
''' Process-wide state shared by every form in this project. Each running instance holds one copy,
''' so any window that writes a field changes it for all the others. Fields with initializers get
''' their values once, when the module is first used.
''' </summary>
Module Module1
    'Variables de Acceso a SQL Server
    Public modSvrSql As String
    Public modPswSqlNew As String = "<SQL_PASSWORD>"
    Public modSa As String = "sa"
    Public modNomSvrSql As String
    Public modPswSql As String
    Public modAccBD As String
    Public modAccBD2 As String
    Public modCnx As String

    'Variables de Seguridad
    Public mLicPc As String
    Public mLicAutPc As String

    'Variables de Empresas
    Public modstrBDSEG As String
    Public modstrCnnBDSEG As String
    Public modstrBDOpe As String
    Public modstrcnnBDOpe As String
    Public modstrBDCnt As String
    Public modstrcnnBDCnt As String
    Public modstrBDPdv As String
    Public modstrcnnBDPdv As String
    Public modstrBDCxp As String
    Public modstrcnnBDCxp As String
    Public modstrBDDot As String
    Public modstrcnnBDDot As String
    'Variables de Ayuda
    Public modPathSvrSieSqlHtp As String
    Public modPathCarpPcHtp As String
    Public modPathCarpSvrSieHtp As String
    Public modArchHtp As String
    Public modTitHtp As String
    'Variable de Cambiar Centro de Costos
    Public modImagen As Image
    'Variables de Licencia
    Public modstrImagen As String
    Public modConVta As String
    Public modAccesoAutorizado As Boolean
    Public modNombreEmpresa As String
    Public modNombreUsuario As String
    'Variables de Precios
    Public mSup, mCat, mSub, mPlu As String
    Public modCto As Decimal
    Public modPor As Decimal
    Public modLogoSierra As String
    Public modLogoGrande As String
    Public modLogoChico As String
    Public modLogoSolo As String
    Public modSierraNet As String
    Public modVecCom As String
    Public modClaveLicencia As String
    Public modCodigo As String
    Public modClaveIns As String
    Public modClaveNom As String
    Public modClaveUco As String
    Public modClaveBas As String
    Public modClaveRec As String
    Public modGpoSel As String
    Public modMarTip As String
    Public modPorc As String
    Public modClaveUpc As String
    Public modCanImp As String
    Public modConcContab As String
    Public modMsg As String
    'Variables de Passwords y Claves
    Public modPassword As String
    Public modPasswordAcceso As String
    Public modClaveUsuario As String
    Public modClaveUsuarioAcceso As String
    Public modNombreUsuarioAcceso As String
    Public modTipo As String
    Public modAutorizaciones As String
    Public modAno As String
    Public modOpciones As String
    Public modFecImp As String
    Public modFecSta As String
    Public modPolCheck As String
    Public modForCve As String
    Public modCliPub As String
    Public modVectorAnos As String
    Public modVecSel As String
    Public modClaveGpo As String
    Public modClaveSel As String
    Public modStrSort As String
    Public modStrFiltro As String
    Public modClave As String
    Public modNol As String
    Public modNoc As String
    Public modRep As Int32
    Public modRepBas As Int32
    Public modRepRec As Int32
    Public modStaRep As Int32
    Public modTip As Int32
    Public modRecVer As Int32
    Public modRecPv As Int32
    Public modRecMc As Int32
    Public modTotRec As Int32
    Public modInsMp As Int32
    Public modInsMo As Int32
    Public modInsEq As Int32
    Public modBas As Int32
    Public modIns As Int32
    Public modAli As Int32
    Public modBeb As Int32
    Public modTotPlus As Int32
    Public modPlus As Int32
    Public modTipCom As Int32
    Public modInsTot As String
    Public modDes As String
    Public modClaveIva As String
    Public modTip2 As String
    Public modGrupo As String
    Public modNombreGrupo As String
    Public modClaveCiudad As String
    Public modClavePol As String
    Public modClaveAlm As String
    Public modClaveCnt As String
    Public modNomCta As String
    Public modVecCC As String
    Public modCtaContab As String
    Public modCtaIva As String
    Public modNomCtaIva As String
    Public modCtaComPrv As String
    Public modNomComPrv As String
    Public modCtaComCli As String
    Public modNomComCli As String
    Public modForPdp As String
    Public modComent As String
    'Variables del Cliente
    Public mCliRfc As String
    Public modRepIns As Int32
    Public modBan As Int32
    'Variables para Licencias
    Public modIntCnx As Int32
    Public modAc As Int32
    Public mdblLic As Decimal
    Public modMac As String
    Public modAutorizaLicencia As Boolean
    Public modBalRes As String
    Public modCtaRes As String
    Public modCtaAju As String
    Public modStaExhRep As String
    Public modTit As String
    Public modSalPrm As String
    Public modSalPrmDia As String
    Public modVecSup As String
    Public modVecPrm As String
    Public modVecRep As String
    'Variable para Impuestos
    Public modIva As String
    Public modIvaInc As String
    Public modDecIva As Decimal
    Public modDecUsoHer As Decimal
    Public modDecInd As Decimal
    Public modFechas As String
    'Variables para Uso de Regeneracion
    Public modPctoMin As Decimal
    Public modPctoMax As Decimal
    Public modRecMin As Decimal
    Public modRecMax As Decimal
    'Titulos de Reportes
    Public modTitRep As String
    Public modTitRep2 As String
    Public modTitRep3 As String
    Public modDecPorIva As Decimal
    'Fechas
    Public modNomMes As String
    Public modDia As String
    Public modMesOpe As String
    'Variables para Determinar el Vector de Auditoria
    Public modVecAud As String
    'Para Reportes
    Public modExhPol As String
    Public modClavePrv As String
    Public modClaveCli As String
    Public modAloDes As String
    'Para Determinar Datos del Rfc para Facturas
    Public modDom As String
    Public modCol As String
    Public modCiu As String
    Public modRfc As String
    'Para Determinar Numero de Folio de Facturas
    Public modFol, modFolDg, modFolMa As String
    'Para que funcionen los Reportes por Periodo y Grupo
    Public modRepPer, modNomRepPer As String
    Public modGpo, modNomGpo As String
    Public modSel, modNomSel As String
    'Para Determinar que haya Impuestos
    Public modImptxt As String
    'Para Edicion de Facturas
    Public modMensaje2 As String
    'Para Lugares de Exposicion
    Public modLugExp As String
    'Para Determinar el Control de Facturas
    Public modVecFac As String
    Public modClaveCat As String
    'Para el Tipo de Cambio y Moneda Dolar
    Public modTca As Decimal
    Public modDecTot As Decimal
    'Tablas para Importacion
    Public modTabIva As Int32
    Public modStaIva As Int32
    Public modMon As Int32
    Public modLoad As Int32
    'Para Crear Reportes Utilitarios
    Public modAlmCom, modAlmVta As String
    Public modAdu As String
    Public modMoneda As String
    Public modFiltros As String
    Public modClaveZon As String
    Public modNomCec As String
    Public mCveIesp As String
    Public mDes As String
    Public mCveSat As String
    Public modAlmFil As String
    'Para Auditoria
    Public modAutIva, modAutTca, modAutMon, modAutPco As String
    Public modExhFac As String
    Public modStaRei As String
    Public modIntCnt As String
    'Para Importar Ventas desde Excel a SQL
    Public modClaveTipPol As String
    Public modPedImp As String
    Public modNomTipPolPro As String
    'Para saber el Status de la Conexion
    Public modStaCnx As String
    'Datos del Servidor
    Public mNumSuc As String
    Public mCodAgr As String
    'Tipo de Registro de Reportes con Seguridad de Usuarios
    Public modCta As String
    Public modClaveConc As String
    Public modClaveCen As String
    Public modClaveCec As String
    Public mIva0 As Decimal
    Public mIva1 As Decimal
    Public mIva2 As Decimal
    Public mIva3 As Decimal
    Public modBan2 As Int32
    Public modMov As Int32
    Public modModEnt As String
    Public mRei As String
    Public modMsgTra As String
    Public modModSal As String
    Public mNomPac, mFeFol As String
    Public mMail As String
    Public mCliDom, mCliCol, mCliCiu, mCliCp, mCliFol, mCliCurp, mCliEdo As String
    Public modCc As String
    Public modAlo As String
    Public modAld As String
    Public modStrTipMov As String
    Public modMsgTipoTra As String
    Public moAldDes As String
    Public modCp As String
    Public modCurp As String
    Public modAldDes As String
    Public mCliNum As String
    Public mCliMun As String
    'Para Determinar el Num de Pac del Servidor Central SIERRA
    Public mNumPac As String
    Public modDecTca As Decimal
    Public modDecPorcIva As Decimal
    Public mintRegFis As Int32
    Public mintForPag As Int32
    Public mintMetPag As Int32
    Public mRep As Int32
    Public mintTipRep As Int32
    Public mintUsoCfdi As Int32
    Public strTipo As String
    Public strActividad As String
    Structure RegistroCnt
        Dim Registro As String
    End Structure
    'Para Determinar datos de Licencias
    Structure RegistroLicencia
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
        Dim Clave As String
        Dim Autorizaciones As String
        Dim StatusPrueba As String
        Dim FechaPrueba As String
        Dim NumeroAut As String
        Dim NumeroSta As String
        Dim NumRemAut As String
        Dim LicPc As String
        Dim Cnx As String
        Dim ValidBin As String
    End Structure
    Structure RegEmpresa
        Dim strNombreEmpresa As String
    End Structure
    'Para Determinar datos de Licencias Temporales
    Public modDataView As New DataView
    Structure LicenciaTemporal
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
    End Structure
    Structure RegistroLicPc
        Dim RegLicPc As String
    End Structure
    ''' <summary>
    ''' Declared with upper bound 10, so it holds 11 entries, indices 0 through 10. Index 11 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public modLicMacAdr(10) As String
    Structure RegistroTem
        Dim RegTem As String
    End Structure
    Public intLongReg As Integer = 1024
    Structure RegistroServidor
        Dim RegistroSql As String
    End Structure
    ''' <summary>
    ''' Single shared instance reused by Registra_seguridad. Each call overwrites the properties
    ''' left by the previous call.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad
    'Para conectarse al servidor SH
    Public mSvr As String = "central-server.example"
    Public mPswUsr As String
    Public mPswDoc As String
    Public mPswSft As String
    Public mPswUti As String
    Public mPswSql As String
    Public mPswBd As String
    Public mPswSrv As String
    Public mTimeOut As Integer = 160
    'Version Servidor
    Public mPswLic As String
    'Datos
    Public mPathUrl As String
    Public mstrUrl As String
    Public mstrPathSvrSqlSft As String
    'Para permitir que partidads dejen en un solo renglon
    Public modLicPc As String
    'Para Determinar si la Licencia esta Vigente
    Public mMsgLic As String
    'Para poder dejar una sola partida para ingresos y gastos
    Public mClave As String
    'Para poder Desbloquear Documentos sin Poliza
    Public mClaveDes As String
    'Variable donde va a estar la descrip. de todas las partidas y el importe en una sola partida
    Public mBolErrorSS As String
    'Para saber si conktol errores con actualizabd.execute
    Public mErrorLeerSvr As Boolean
    'Variable para saber si es demo o edu
    Public modCnr As String
    'Para el DEMO
    Public modAutorizacionesDemo As String
    'Para IARInstallUpdate
    Public modManualSis As String
    Public modPathMan As String     'Para ShellAndWait
    Public mFecVal As String     'Para ShellAndWait
    Public mCod As String     'Para Utileria Prog 2004
    Public mCve As String     'Para Utileria Prog 2004
    Public modClaveAge As String     'Para Utileria Prog 2004
    Public mExisteLicSs As Boolean     'Para Desbloquear Usuarios
    Public mBolValUtiKeyDoc As Boolean     'Para validar la Key en Utileria en Txt de Doctos., Auditoria
    Public mSta As String     'Para el Status del Banco
    Public modTipIns As Int32     'Para Modalidad de Bases o Insumos
    'Para Proveedor, Cliente, Banco, Chequeras, Cajas
    Public mCtaBcoEmi As String
    Public mNomBcoEmi As String
    Public mRfcBcoEmi As String
    Public mCveBcoSat As String
    Public mCveBcoSatRec As String
    Public mBco As Int32
    Public mCerSes As Int32
    Public mintCnt As Int32
    Public mTipRep As Int32
    Public modExh As Int32
    Public mRfcBcoRec, mNomBcoRec As String
    'Para la Encriptacion
    Public mMesAud As String
    'Para Insumos
    Public modFiltro As String
    'Para llenar biblioteca de graficas
    Public modZon, modNomZon As String
    Public modClavePlu As String
    Public modCatPlu As String
    'Para Validar Empresa
    Public mVecLic As String
    Public mCnxPdv, mCnxOpe, mCnxCxp, mCnxCnt, mCnxDot As String
    Public mNomSvr, mTipCnx As String
    'Para tener los datos de Log In del Servidor Sql
    Public mVecCnx As String
    'Para Poner Status de Planificador
    Public modStaPluRec As String
    'Para saber de donde se esta conectado
    Public mSvrPdv As String
    Public modForRep As String
    ''' <summary>
    ''' This field and modPathVentaStd name the same folder, and the "2" fields give the same
    ''' folders with forward slashes. modPathVenta2 has no trailing slash, while modPathVentaStd2
    ''' and modPathVentaRes2 end in one. Only the first needs a separator before a file name is
    ''' appended.
    ''' </summary>
    Public modPathVenta As String = "C:\BDrive\ZBack"
    Public modPathVenta2 As String = "/BDrive/ZBack"
    Public modPathVentaStd As String = "C:\BDrive\ZBack"
    Public modPathVentaStd2 As String = "/BDrive/ZBack/"
    Public modPathVentaRes As String = "C:\BDrive\ZBack2"
    Public modPathVentaRes2 As String = "/BDrive/ZBack2/"
    Public modPathUrl As String = ""
    ''' <summary>
    ''' These values start with a backslash and carry no drive, so they are meant to be appended to
    ''' a root such as "C:". For example, "C:" &amp; modPathDirIns gives "C:\Costos\Insumos".
    ''' </summary>
    Public modPathDirSie As String = "\Sistemas SIERRA"
    Public modPathDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Public modPathDirIns As String = "\Costos\Insumos"
    Public modPathDirRec As String = "\Costos\Recetas"
    Public modPathSierraDocs As String = "\SierraDocs"
    Public modPathSierraDocsBitMaps As String = "\SierraDocs\BitMaps"
    Public modPathInsumos As String = "\SierraDocs\BitMaps\Insumos"
    Public modPathRecetas As String = "\SierraDocs\BitMaps\Recetas"
    ''' <summary>
    ''' Mid(CurDir, 1, 2) keeps the first two characters of the working directory at the moment the
    ''' module initializes. For example, "D:\Apps\Sie" gives "D:", and this field becomes
    ''' "D:\SierraDocs\Imag". Changing the working directory later does not update it. A UNC working
    ''' directory yields "\\" rather than a drive letter. The same rule applies to the three fields
    ''' below and to mstrPathIar.
    ''' </summary>
    Public modPathImag As String = Mid(CurDir, 1, 2) & "\SierraDocs\Imag"
    Public modPathPdf As String = Mid(CurDir, 1, 2) & "\SierraDocs\Pdf"
    Public modPathLics As String = Mid(CurDir, 1, 2) & "\SierraLics"
    Public modPathBD As String = Mid(CurDir, 1, 2) & "\SierraBD"
    Public modVersionSoftware As String = "Feb-2009"
    Public modSistema As String = "22"
    Public modMaxSistemas As Integer = 50
    'para asignar rfc publico
    Public mRfcPubNa As String = "XAXX010101000"
    Public mRfcPubEx As String = "XEXX010101000"
    Public mstrPathIar As String = Mid(CurDir, 1, 2) & "\TrfIar"


    ''' <summary>
    ''' Copies the current user and activity into the shared claRegSeg and then calls its
    ''' Registra_Seguridad. Set strTipo and strActividad before calling, because a value that is not
    ''' reset keeps whatever the previous caller left.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        ' Trim is an instance call, so a modNombreUsuarioAcceso or strActividad that is Nothing
        ' throws NullReferenceException. The user key and strTipo are passed without trimming.
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        ' This call must stay after the four assignments, since it runs with whatever they left on
        ' the object.
        claRegSeg.Registra_Seguridad()

    End Sub

    ''' <summary>
    ''' Puts *, %, [ and ] between brackets, so a RowFilter LIKE matches them as typed: "a*b"
    ''' gives "a[*]b". Apostrophes are left to the caller.
    ''' </summary>
    Public Function EscapaLike(ByVal strValor As String) As String
        Dim sbSalida As New System.Text.StringBuilder
        For Each chrCar As Char In strValor
            If "*%[]".IndexOf(chrCar) >= 0 Then
                sbSalida.Append("[").Append(chrCar).Append("]")
            Else
                sbSalida.Append(chrCar)
            End If
        Next
        Return sbSalida.ToString
    End Function

    Public mGrd As DataGrid
    Public mGrdView As DataGridView
    ''' <summary>
    ''' Declared with Dim at module level, so it is Private to Module1, unlike the Public fields
    ''' around it.
    ''' </summary>
    Dim bolError As Boolean
    Public mResolucion As String
    Public mRes As Int32
    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768


End Module
End Namespace
