' Stand-in for DevComponents.DotNetBar (commercial, not to be had here): the form base, the style
' manager, ElementStyle and the enums that the Apotek files use. Only the members they use.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>Colour scheme number. My.Settings.Style stores it as an Integer, so the numbers matter.</summary>
    Public Enum eStyle
        Office2007Blue = 0
        Office2007Silver = 1
        Office2007Black = 2
        Office2007VistaGlass = 3
        Office2010Silver = 4
        Office2010Blue = 5
        Office2010Black = 6
        Windows7Blue = 7
        VisualStudio2010Blue = 8
        Metro = 9
        Office2013 = 10
    End Enum

    Public Enum eCornerType
        Square
    End Enum

    Public Enum eButtonStyle
        ImageAndText
    End Enum

    Public Enum eImagePosition
        Top
    End Enum

    Public Enum eDotNetBarStyle
        Office2007
        StyleManagerControlled
    End Enum

    ''' <summary>0, the default, is horizontal.</summary>
    Public Enum eOrientation
        Vertical = 1
    End Enum

    ''' <summary>Keys a ButtonItem lists as its shortcuts (stored only).</summary>
    Public Enum eShortcut
        F1 = Keys.F1
        F2 = Keys.F2
        F3 = Keys.F3
    End Enum

    Public Enum eButtonColor
        OrangeWithBackground
    End Enum

    Public Enum eBorderSide
        Bottom
    End Enum

    Public Enum eBorderType
        Etched
    End Enum

    Public Enum eHorizontalItemsAlignment
        Right
    End Enum

    Public Enum eHotTrackingStyle
        Image
    End Enum

    ''' <summary>Look settings of a part of a control; stored only.</summary>
    Public Class ElementStyle
        Public Property [Class] As String = ""
        Public Property CornerType As eCornerType
    End Class

    ''' <summary>Form base of the program's forms: a plain Form.</summary>
    Public Class Office2007Form
        Inherits Form

        Private _closeEnabled As Boolean = True

        ''' <summary>Stored only; there is no glass here.</summary>
        Public Property EnableGlass As Boolean = True

        ''' <summary>False takes the close box off the title bar (the whole control box goes with it).
        ''' Close() from code still works.</summary>
        Public Property CloseEnabled As Boolean
            Get
                Return _closeEnabled
            End Get
            Set(ByVal value As Boolean)
                _closeEnabled = value
                ControlBox = value
            End Set
        End Property

        Private _loading As Boolean

        ''' <summary>Mono raises Load again when a form sets its MdiParent while it loads (a new
        ''' handle); Windows raises it once, so the nested Load is skipped.</summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            If _loading Then Return
            _loading = True
            Try
                MyBase.OnLoad(e)
            Finally
                _loading = False
            End Try
        End Sub

        Private _handle As IntPtr

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            _handle = Handle
            MyBase.OnHandleCreated(e)
        End Sub

        ''' <summary>Under X11 Mono raises Load while it creates the window; a form that sets its
        ''' MdiParent there gets a new window, and then the outer creation hands the form the old,
        ''' destroyed one. The form takes its live window back, so that Close destroys it and it
        ''' gets no messages once disposed.</summary>
        Protected Overrides Sub CreateHandle()
            MyBase.CreateHandle()
            Dim window = CType(GetType(Control).GetField("window", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Me), NativeWindow)
            If window.Handle <> _handle Then window.AssignHandle(_handle)
        End Sub

        ''' <summary>Mono validates every child when a form closes, and its bindings refuse numbers
        ''' with group separators ("12,000") that Windows reads, so a form holding such a bound box
        ''' could not be closed. Closing validates as on Windows: the active control only.</summary>
        Public Overrides Function ValidateChildren() As Boolean
            Return Validate()
        End Function

        ''' <summary>A form that is gone lets its list boxes go of the data they show. Under Mono
        ''' they otherwise stay bound to the program's shared data sets, and their handlers run
        ''' (on the shared connection) whenever another form refills those sets.</summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Unbind(Me)
            MyBase.Dispose(disposing)
        End Sub

        Private Shared Sub Unbind(ByVal parent As Control)
            For Each c As Control In parent.Controls
                If TypeOf c Is ListControl AndAlso CType(c, ListControl).DataSource IsNot Nothing Then
                    ' The handlers are dropped first, so that letting go raises nothing in the form.
                    CType(GetType(System.ComponentModel.Component).GetProperty("Events", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c, Nothing), System.ComponentModel.EventHandlerList).Dispose()
                    CType(c, ListControl).DataSource = Nothing
                End If
                Unbind(c)
            Next
        End Sub
    End Class

    ''' <summary>Holds the colour scheme for the whole program. Stored only: the forms keep their
    ''' WinForms colours.</summary>
    Public Class StyleManager
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>Shared: Barang.vb sets it on the type.</summary>
        Public Shared Property ManagerStyle As eStyle

        Public Property MetroColorParameters As Metro.ColorTables.MetroColorGeneratorParameters
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Metro.ColorTables

    Public Class MetroColorGeneratorParameters
        ''' <summary>The colours are not used here.</summary>
        Public Sub New(ByVal canvasColor As Color, ByVal baseColor As Color)
        End Sub
    End Class

End Namespace
