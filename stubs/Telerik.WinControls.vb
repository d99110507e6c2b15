' Stand-in for Telerik UI for WinForms (Telerik.WinControls): the element tree, shapes, themes,
' message box and localization providers that Doc2Archiv calls. Elements are plain objects that
' keep what is set; RadMessageBox shows a WinForms message box.
Imports System.ComponentModel

Namespace Telerik.WinControls

    Public Enum GradientStyles
        Solid
        Linear
        Radial
    End Enum

    Public Enum ElementVisibility
        Visible
        Hidden
        Collapsed
    End Enum

    Public Enum DisplayStyle
        None
        Text
        Image
        ImageAndText
    End Enum

    Public Class ElementShape
        Inherits Component
    End Class

    Public Class RoundRectShape
        Inherits ElementShape

        Public Property Radius As Integer

        Public Sub New()
        End Sub

        Public Sub New(radius As Integer)
            Me.Radius = radius
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
    End Class

    Public Class RadElement
        Public ReadOnly Property Children As New List(Of RadElement)
        Public Property Shape As ElementShape
        Public Property ApplyShapeToControl As Boolean
        Public Property ShouldPaint As Boolean = True
        Public Property Visibility As ElementVisibility
        Public Property Enabled As Boolean = True
        Public Property BorderHighlightThickness As Integer

        Public Function GetChildAt(index As Integer) As RadElement
            Return Children(index)
        End Function
    End Class

    Public Class VisualElement
        Inherits RadElement
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Overridable Property Font As Font
    End Class

    Public Class RootRadElement
        Inherits VisualElement
    End Class

    Public Class RadThemeManager
        Inherits Component
    End Class

    ''' <summary>Keeps the theme name it is given; a package file is taken when it exists.</summary>
    Public NotInheritable Class ThemeResolutionService
        ''' <summary>
        ''' Only stored here; no control changes its look, whereas Telerik applies the named theme
        ''' to the application's controls when this is set.
        ''' </summary>
        Public Shared Property ApplicationThemeName As String

        ''' <summary>
        ''' Only tests that the file exists; no theme is read or registered, unlike Telerik, which
        ''' loads the themes in the package.
        ''' </summary>
        Public Shared Function LoadPackageFile(path As String) As Boolean
            Return IO.File.Exists(path)
        End Function
    End Class

    Public NotInheritable Class RadMessageBox
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String) As DialogResult
            Return MessageBox.Show(owner, text, caption)
        End Function

        Public Shared Function Show(text As String, caption As String) As DialogResult
            Return MessageBox.Show(text, caption)
        End Function
    End Class

End Namespace

Namespace Telerik.WinControls.Primitives

    Public Class FillPrimitive
        Inherits VisualElement
        Public Property GradientStyle As GradientStyles
        Public Property GradientAngle As Single
    End Class

    Public Class BorderPrimitive
        Inherits FillPrimitive
    End Class

    Public Class TextPrimitive
        Inherits VisualElement
    End Class

End Namespace

Namespace Telerik.WinControls.Localization

    ''' <summary>Holds the current provider of one kind of localizable texts.</summary>
    Public Class LocalizationProvider(Of T)
        Public Shared Property CurrentProvider As T

        Public Overridable Function GetLocalizedString(id As String) As String
            Return String.Empty
        End Function
    End Class

End Namespace
