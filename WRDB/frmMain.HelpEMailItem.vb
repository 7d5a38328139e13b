' Declares the main form's mnuHelpEMail menu item as a field of its partial class.
#Region "Imports"
Imports System.NET.Mail
Imports System.IO.Compression
Imports WRDB.Data
Imports BMD2Net
Imports WRDB.Graph
Imports ZedGraph
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports WRDB.Controls
Imports WRDB.Reports
Imports WaterServerWord.Web
Imports WRDB.Webmap
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports WRDB.Download
Imports Oracle.ManagedDataAccess.Client
Imports System.Data.Common
#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Designer Modified"

    ''' <summary>
    ''' WithEvents lets any method with a Handles clause naming this field receive the item's
    ''' events, and reassigning the field moves those handlers to the new item.
    ''' </summary>
    Public WithEvents mnuHelpEMail As System.Windows.Forms.ToolStripMenuItem

#End Region



End Class
