Imports ToolBD.ModuloBD
Imports System.Math
Imports System.Windows.Forms
Imports System.Data.SqlClient

Namespace NormeZa
Partial Public Class frmPdp_AltaBas
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#End Region

End Class
End Namespace
