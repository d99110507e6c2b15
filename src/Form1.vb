' Declares the instance state of a Telerik RadForm window. This includes a lock object exposed
' through oLock, and string fields for folder and file paths, recognized OCR text, document
' identifiers and year and month bounds. It also holds integer counters, SQL text with two
' database connections (SQL Server and MySQL), and the Telerik page views, grids, PDF viewers,
' drop-down lists, progress bars and a file system watcher that make up the window. All of these
' are instance fields, so every member of the class reads and writes the same values for a given
' form.
Imports System.IO
Imports BitMiracle.Docotic.Pdf
Imports Telerik
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Backing store for oLock; it stays Nothing until a value is assigned through the property.
    ''' </summary>
    Private _Lock As sevSoft.sevLock

    ''' <summary>
    ''' Passes the value through without any check, so reading it before it is set yields Nothing,
    ''' and setting Nothing clears it.
    ''' </summary>
    Public Property oLock As sevSoft.sevLock
        Get
            Return _Lock
        End Get
        Set(value As sevSoft.sevLock)
            _Lock = value
        End Set
    End Property

    ''' <summary>
    ''' Fields declared with Dim at class level are Private in Visual Basic, so only members of this
    ''' class can reach these paths and working values. Strings start as Nothing, not as an empty
    ''' string.
    ''' </summary>
    Dim vorlagenpath As String
    Dim delfilename As String
    Dim scanpath As String

    Dim anlagenpath_root As String
    Dim FileErg As String
    Dim recognizedOCRText As String
    Dim recognizedOCRText1 As String
    Dim ordnerdatum As String
    Dim docid As String
    Dim docgruppe As String
    Dim fname1 As String
    Dim IsAdmin As String

    Dim nodeDirInfo As DirectoryInfo
    Dim filePath As String

    Dim Servername1 As String
    Dim path1 As String
    Dim error_text1 As String
    Dim inputFolder As String

    ''' <summary>
    ''' Unlike the Dim fields around them, these five are Public, so code outside the form can read
    ''' and assign them directly on a Form1 instance.
    ''' </summary>
    Public Servername As String
    Public Loginname As String
    Public User As String
    Public DBArchivName As String
    Public Port As String

    ''' <summary>
    ''' Integer fields begin at 0 and the Boolean below begins at False on each new form, so any
    ''' counting or search flag starts from those values unless reset.
    ''' </summary>
    Dim k As Integer
    Dim kk As Integer
    Dim kk2 As Integer
    Dim ficount As Integer
    Dim Sstop As Integer
    Dim xlserr As Integer
    Dim currentFilePath1 As String
    Dim findstring As String
    Dim find1 As Boolean

    ''' <summary>
    ''' The year and month bounds are held as strings, so comparing two of them compares text rather
    ''' than numbers. For example, "9" sorts after "10".
    ''' </summary>
    Dim jahrstart As String
    Dim jahrende As String
    Dim monstart As String
    Dim monende As String

    'DB-Bindings
    Dim fndb
    Dim strSQL1 As String
    Dim DS_Counttext1 As String
    ''' <summary>
    ''' Two connection fields for two different servers: one uses the SQL Server client, the other
    ''' the MySQL client. Each is Nothing until created, and each must be opened before a command
    ''' runs on it.
    ''' </summary>
    Dim oleConn1 As System.Data.SqlClient.SqlConnection
    Dim oleConn2 As MySql.Data.MySqlClient.MySqlConnection

    Dim strSQL1a As String
    Dim DS_Counttext3 As String
    Dim DS_Counttext4 As String

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these controls' events. Assigning a new
    ''' instance to such a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadDropDownList2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadDropDownList1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadButton2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTextBox4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPdfViewerNavigator1 As Telerik.WinControls.UI.RadPdfViewerNavigator
    Friend WithEvents RadPdfViewer1 As Telerik.WinControls.UI.RadPdfViewer
    Friend WithEvents RadGridView1 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents ProgressBar1 As Telerik.WinControls.UI.RadProgressBar
    Friend WithEvents RadPageViewPage3 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadButton6 As Telerik.WinControls.UI.RadButton
    Friend WithEvents ProgressBar2 As Telerik.WinControls.UI.RadProgressBar
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTextBox5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadGridView2 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadTextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadButton7 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadCheckBox1 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProgressBar3 As Telerik.WinControls.UI.RadProgressBar
    Friend WithEvents RadPdfViewerNavigator2 As Telerik.WinControls.UI.RadPdfViewerNavigator
    Friend WithEvents RadPdfViewer2 As Telerik.WinControls.UI.RadPdfViewer
    Friend WithEvents RadLabel20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadThemeManager1 As Telerik.WinControls.RadThemeManager
    Friend WithEvents RadButton8 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadLabel21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTextBox2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProgressBar4 As Telerik.WinControls.UI.RadProgressBar
    Friend WithEvents RadLabel24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadDropDownList6 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadDropDownList5 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadDropDownList4 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadDropDownList3 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadDropDownList7 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Panel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadDropDownList8 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadGridView3 As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RoundRectShape1 As Telerik.WinControls.RoundRectShape
    Friend WithEvents RadButton3 As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Unless its SynchronizingObject is set, this watcher raises its events on a worker thread.
    ''' Handlers that touch the Telerik controls must then marshal back to the form's thread.
    ''' </summary>
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents RadLabel16 As Telerik.WinControls.UI.RadLabel
End Class
