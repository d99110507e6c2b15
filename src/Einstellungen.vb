' Holds the designer-managed part of a Telerik RadForm: a constructor that builds the controls,
' the form-level fields, and a Dispose override that releases the designer's component container
' before the base form cleans up. The fields come in three parallel groups. Each group holds a SQL
' Server adapter, connection and command builder side by side with their MySQL counterparts, plus
' a DataSet, DataTable, BindingSource and a string array.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports Telerik.WinControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Einstellungen
    Inherits Telerik.WinControls.UI.RadForm

    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RadLabel24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents RadButton9 As Telerik.WinControls.UI.RadButton
    Friend WithEvents XRechnungsviewer As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel25 As Telerik.WinControls.UI.RadLabel

    Dim Servername As String
    Dim Servername1 As String
    Dim Loginname As String
    Dim User As String
    Dim Port As String
    Dim IniFile As String
    Dim DBtyp As String
    Dim srvpath As String
    Dim Programmversion As String
    ''' <summary>
    ''' Created together with the form, so each form instance gets its own DBClasses object.
    ''' </summary>
    Dim oDBClasses As DBClasses = New DBClasses
    Dim strSQL As String
    Dim Tablename As String
    Dim dtCmd As SqlDataAdapter
    Dim dtCmd2 As MySql.Data.MySqlClient.MySqlDataAdapter
    Dim dtSet As DataSet = New DataSet
    Dim oleConn1 As SqlConnection
    Dim oleConn2 As MySql.Data.MySqlClient.MySqlConnection
    Dim dataTable1 As DataTable
    Dim cbldr As SqlCommandBuilder
    Dim cbldr2 As MySql.Data.MySqlClient.MySqlCommandBuilder
    Dim myBindingSource As New BindingSource
    ''' <summary>
    ''' VB array bounds are upper indices, so (50, 2) gives 51 rows by 3 columns; defaultdata3 and
    ''' defaultdata4 have the same shape.
    ''' </summary>
    Dim defaultdata(50, 2) As String
    Dim strSQL3 As String
    Dim Tablename3 As String
    Dim dtCmd3 As SqlDataAdapter
    Dim dtCmd4 As MySql.Data.MySqlClient.MySqlDataAdapter
    Dim dtSet3 As DataSet = New DataSet
    Dim oleConn3 As SqlConnection
    Dim oleConn4 As MySql.Data.MySqlClient.MySqlConnection
    Dim dataTable3 As DataTable
    Dim cbldr3 As SqlCommandBuilder
    Dim cbldr4 As MySql.Data.MySqlClient.MySqlCommandBuilder
    Dim myBindingSource3 As New BindingSource
    Dim defaultdata3(50, 2) As String
    Dim strSQL4 As String
    Dim Tablename4 As String
    Dim dtCmd5 As SqlDataAdapter
    Dim dtCmd6 As MySql.Data.MySqlClient.MySqlDataAdapter
    Dim dtSet4 As DataSet = New DataSet
    Dim oleConn5 As SqlConnection
    Dim oleConn6 As MySql.Data.MySqlClient.MySqlConnection
    Dim dataTable4 As DataTable
    Dim cbldr5 As SqlCommandBuilder
    Dim cbldr6 As MySql.Data.MySqlClient.MySqlCommandBuilder
    Dim myBindingSource4 As New BindingSource
    Dim defaultdata4(50, 2) As String
    Dim _Lock As sevSoft.sevLock

    ''' <summary>
    ''' InitializeComponent must run before any control field is used; the constructor does nothing
    ''' else.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer created no container-tracked components,
            ' so the check avoids calling Dispose on Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base Dispose still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
