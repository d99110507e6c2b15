' Adds to the form a nested Item class that pairs an integer Id with a Description, and a private
' ItemType enum for Drive, Folder and File.
Partial Class Form1
    Inherits Telerik.WinControls.UI.RadForm

    Public Class Item
        Private m_Id As Integer
        Private m_Description As String

        Public Property Id() As Integer
            Get
                Return m_Id
            End Get
            Set(ByVal value As Integer)
                m_Id = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal value As String)
                m_Description = value
            End Set
        End Property

        ''' <summary>
        ''' Both arguments go through the public setters, with no null or range check, so a Nothing
        ''' description is stored as given.
        ''' </summary>
        Public Sub New(ByVal id As Integer, ByVal description As String)
            Me.Id = id
            Me.Description = description
        End Sub
    End Class

    ''' <summary>
    ''' The explicit values pin each member to 0, 1 or 2, so converting to and from Integer yields
    ''' these numbers.
    ''' </summary>
    Private Enum ItemType As Integer
        Drive = 0
        Folder = 1
        File = 2
    End Enum
End Class
