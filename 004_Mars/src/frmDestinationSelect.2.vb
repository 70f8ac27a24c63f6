Imports System.Data.OleDb
Imports DevExpress.Utils
Imports DevExpress.XtraNavBar
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Vbe.Interop
Imports System.Drawing.Printing
Imports Redemption
Imports DevComponents.DotNetBar

Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form

End Class
