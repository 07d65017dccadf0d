' Stand-in for DevComponents.DotNetBar (commercial, not to be had here): the ribbon of MDI_Parent and
' its items, built on plain WinForms controls. The ribbon is a strip of tab buttons above the panel
' of the selected tab; each RibbonBar is a row of real Buttons, one per visible ButtonItem; a
' ButtonItem with sub-items opens them as a drop-down menu. Only the members the program uses.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>The items of a ribbon, bar or item. It tells its owner about each item added.</summary>
    Public Class SubItemsCollection
        Inherits Collection(Of BaseItem)

        Private ReadOnly _added As Action(Of BaseItem)

        Friend Sub New(ByVal added As Action(Of BaseItem))
            _added = added
        End Sub

        Public Sub AddRange(ByVal items As BaseItem())
            For Each item As BaseItem In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BaseItem)
            MyBase.InsertItem(index, item)
            If _added IsNot Nothing Then _added(item)
        End Sub
    End Class

    ''' <summary>Shortcut keys of a ButtonItem; stored only.</summary>
    Public Class ShortcutsCollection
        Inherits Collection(Of eShortcut)
    End Class

    ''' <summary>Texts of the ribbon's own menus; stored only.</summary>
    Public Class RibbonLocalization
        Public Property MaximizeRibbonText As String
        Public Property MinimizeRibbonText As String
        Public Property QatAddItemText As String
        Public Property QatCustomizeMenuLabel As String
        Public Property QatCustomizeText As String
        Public Property QatDialogAddButton As String
        Public Property QatDialogCancelButton As String
        Public Property QatDialogCaption As String
        Public Property QatDialogCategoriesLabel As String
        Public Property QatDialogOkButton As String
        Public Property QatDialogPlacementCheckbox As String
        Public Property QatDialogRemoveButton As String
        Public Property QatPlaceAboveRibbonText As String
        Public Property QatPlaceBelowRibbonText As String
        Public Property QatRemoveItemText As String
    End Class

    ''' <summary>An item of a ribbon, bar or menu. Once a ribbon or bar shows it, Host is its control
    ''' and every change of Text, Visible or Enabled goes on to that control.</summary>
    Public Class BaseItem
        Inherits Component

        Private _text As String = ""
        Private _visible As Boolean = True
        Private _enabled As Boolean = True
        Friend Host As ItemButton

        Public Event Click As EventHandler

        Public Property Name As String = ""
        Public Property CanCustomize As Boolean = True
        Public ReadOnly Property SubItems As New SubItemsCollection(Nothing)

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
                UpdateHost()
            End Set
        End Property

        ''' <summary>The item's own setting; a hidden parent does not change it.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                UpdateHost()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                UpdateHost()
            End Set
        End Property

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        ''' <summary>What a click on the item's control does.</summary>
        Friend Overridable Sub OnHostClick()
            RaiseClick()
        End Sub

        ''' <summary>Copies the item's state to its control.</summary>
        Friend Overridable Sub UpdateHost()
            If Host Is Nothing Then Return
            Host.Text = _text
            Host.Enabled = _enabled
            Host.Visible = _visible
            Host.FitWidth()
        End Sub
    End Class

    ''' <summary>The Button that shows an item on the ribbon's tab strip or on a RibbonBar.</summary>
    Friend Class ItemButton
        Inherits Button

        Private ReadOnly _item As BaseItem
        Private ReadOnly _tall As Boolean

        ''' <param name="tall">True on a RibbonBar: image above text, text wrapped.</param>
        Friend Sub New(ByVal item As BaseItem, ByVal tall As Boolean)
            _item = item
            _tall = tall
            FlatStyle = FlatStyle.Flat
            FlatAppearance.BorderSize = If(tall, 0, 1)
            TextImageRelation = If(tall, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
            item.Host = Me
        End Sub

        ''' <summary>Sets Width so that the text fits; on a bar the text wraps at about 60 px unless a
        ''' word is longer.</summary>
        Friend Sub FitWidth()
            Dim w As Integer = 0
            For Each line As String In Text.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
                w = Math.Max(w, TextRenderer.MeasureText(line, Font, Size.Empty, TextFormatFlags.NoPadding).Width)
            Next
            If _tall Then
                w = Math.Min(w, 60)
                For Each word As String In Text.Split(" "c, ChrW(13), ChrW(10))
                    w = Math.Max(w, TextRenderer.MeasureText(word, Font, Size.Empty, TextFormatFlags.NoPadding).Width)
                Next
                w = Math.Max(w + 8, 44)
            Else
                w += 16
                If Image IsNot Nothing Then w += Image.Width + 4
            End If
            Width = w
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            FitWidth()
        End Sub

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            _item.OnHostClick()
        End Sub
    End Class

    ''' <summary>A button. With visible sub-items a click opens them as a drop-down menu whose
    ''' entries raise their own Click; without, a click raises Click.</summary>
    Public Class ButtonItem
        Inherits BaseItem

        Private _image As Image
        Private _imageFixedSize As Size
        Private _shownImage As Image
        Private _menu As ContextMenuStrip

        Public Property AutoExpandOnClick As Boolean
        Public Property BeginGroup As Boolean
        Public Property ButtonStyle As eButtonStyle
        Public Property ColorTable As eButtonColor
        Public Property ImagePaddingHorizontal As Integer
        Public Property ImagePaddingVertical As Integer
        Public Property ImagePosition As eImagePosition
        Public Property SubItemsExpandWidth As Integer
        Public ReadOnly Property Shortcuts As New ShortcutsCollection

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(ByVal value As Image)
                _image = value
                FitImage()
            End Set
        End Property

        ''' <summary>The size the image is drawn at (empty: its own size).</summary>
        Public Property ImageFixedSize As Size
            Get
                Return _imageFixedSize
            End Get
            Set(ByVal value As Size)
                _imageFixedSize = value
                FitImage()
            End Set
        End Property

        Friend Overrides Sub UpdateHost()
            If Host Is Nothing Then Return
            Host.Image = _shownImage
            MyBase.UpdateHost()
        End Sub

        ''' <summary>Makes the image as shown: Image at ImageFixedSize.</summary>
        Private Sub FitImage()
            _shownImage = _image
            If _image IsNot Nothing AndAlso Not _imageFixedSize.IsEmpty Then _shownImage = New Bitmap(_image, _imageFixedSize)
            UpdateHost()
        End Sub

        Friend Overrides Sub OnHostClick()
            If Not HasVisibleButtons(SubItems) Then
                RaiseClick()
                Return
            End If
            If _menu Is Nothing Then _menu = New ContextMenuStrip
            _menu.Items.Clear()
            AddMenuItems(_menu.Items, SubItems)
            _menu.Show(Host, New Point(0, Host.Height))
        End Sub

        Private Shared Function HasVisibleButtons(ByVal items As SubItemsCollection) As Boolean
            For Each item As BaseItem In items
                If TypeOf item Is ButtonItem AndAlso item.Visible Then Return True
            Next
            Return False
        End Function

        Private Shared Sub AddMenuItems(ByVal target As ToolStripItemCollection, ByVal items As SubItemsCollection)
            For Each item As BaseItem In items
                Dim button As ButtonItem = TryCast(item, ButtonItem)
                If button Is Nothing OrElse Not button.Visible Then Continue For
                Dim entry As New ToolStripMenuItem(button.Text, button._shownImage)
                entry.Enabled = button.Enabled
                If HasVisibleButtons(button.SubItems) Then
                    AddMenuItems(entry.DropDownItems, button.SubItems)
                Else
                    AddHandler entry.Click, Sub() button.RaiseClick()
                End If
                target.Add(entry)
            Next
        End Sub
    End Class

    ''' <summary>The File button of Office 2007 ribbons; the program never puts it on the ribbon.</summary>
    Public Class Office2007StartButton
        Inherits ButtonItem

        Public Property HotTrackingStyle As eHotTrackingStyle
        Public Property ShowSubItems As Boolean = True
    End Class

    Public Class ItemContainer
        Inherits BaseItem

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property LayoutOrientation As eOrientation
        Public Property HorizontalItemAlignment As eHorizontalItemsAlignment
        Public Property ItemSpacing As Integer
        Public Property MinimumSize As Size
    End Class

    Public Class GalleryContainer
        Inherits ItemContainer

        Public Property EnableGalleryPopup As Boolean
        Public Property MultiLine As Boolean
        Public Property PopupUsesStandardScrollbars As Boolean
    End Class

    Public Class LabelItem
        Inherits BaseItem

        Public Property BorderSide As eBorderSide
        Public Property BorderType As eBorderType
        Public Property ForeColor As Color
        Public Property PaddingBottom As Integer
        Public Property PaddingTop As Integer
        Public Property Stretch As Boolean
    End Class

    ''' <summary>A tab of the ribbon. The checked tab's Panel is shown, the other tabs' panels are hidden.</summary>
    Public Class RibbonTabItem
        Inherits BaseItem

        Private _checked As Boolean
        Private _panel As RibbonPanel
        Friend Owner As RibbonControl

        Public Property Panel As RibbonPanel
            Get
                Return _panel
            End Get
            Set(ByVal value As RibbonPanel)
                _panel = value
                If Owner IsNot Nothing Then Owner.ShowSelectedTab()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                _checked = value
                If Owner Is Nothing Then Return
                If value Then
                    For Each other As RibbonTabItem In Owner.Tabs()
                        If other IsNot Me Then other._checked = False
                    Next
                End If
                Owner.ShowSelectedTab()
            End Set
        End Property

        Public Sub [Select]()
            Checked = True
        End Sub

        Friend Overrides Sub OnHostClick()
            [Select]()
            RaiseClick()
        End Sub

        Friend Overrides Sub UpdateHost()
            MyBase.UpdateHost()
            If Owner IsNot Nothing Then Owner.ShowSelectedTab()
        End Sub

        ''' <summary>Marks the tab as the selected one or not, and shows or hides its panel.</summary>
        Friend Sub ShowAsSelected(ByVal selected As Boolean)
            _checked = selected
            If Host IsNot Nothing Then Host.BackColor = If(selected, SystemColors.Window, SystemColors.Control)
            If _panel IsNot Nothing Then _panel.Visible = selected
        End Sub
    End Class

    ''' <summary>The body of a tab, holding its RibbonBars.</summary>
    Public Class RibbonPanel
        Inherits Panel

        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public ReadOnly Property Style As New ElementStyle
        Public ReadOnly Property StyleMouseDown As New ElementStyle
        Public ReadOnly Property StyleMouseOver As New ElementStyle
    End Class

    ''' <summary>A group of big buttons on a tab: one Button per visible item, side by side. Its width
    ''' follows its buttons.</summary>
    Public Class RibbonBar
        Inherits Control

        Public Sub New()
            Items = New SubItemsCollection(AddressOf ItemAdded)
        End Sub

        Public ReadOnly Property Items As SubItemsCollection
        Public Property AutoOverflowEnabled As Boolean
        Public Property ContainerControlProcessDialogKey As Boolean
        Public Property Style As eDotNetBarStyle
        Public Property TitleVisible As Boolean = True
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property BackgroundMouseOverStyle As New ElementStyle
        Public ReadOnly Property TitleStyle As New ElementStyle
        Public ReadOnly Property TitleStyleMouseOver As New ElementStyle

        Private Sub ItemAdded(ByVal item As BaseItem)
            Controls.Add(New ItemButton(item, True))
            item.UpdateHost()
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim x As Integer = 2
            For Each item As BaseItem In Items
                If item.Host Is Nothing OrElse Not item.Visible Then Continue For
                item.Host.SetBounds(x, 2, item.Host.Width, Math.Max(0, Height - 4))
                x += item.Host.Width + 1
            Next
            x += 4
            If Width <> x Then Width = x
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' A line on the right divides this bar from the next one.
            e.Graphics.DrawLine(SystemPens.ControlDark, Width - 2, 4, Width - 2, Height - 4)
        End Sub
    End Class

    ''' <summary>The ribbon: a strip of tab buttons (and, on its right, the ribbon's own buttons) above
    ''' the panels added to Controls, of which only the selected tab's panel is visible.</summary>
    Public Class RibbonControl
        Inherits Control

        Private Const StripHeight As Integer = 26
        Private ReadOnly _strip As New Panel

        Public Sub New()
            Items = New SubItemsCollection(AddressOf ItemAdded)
            _strip.Dock = DockStyle.Top
            _strip.Height = StripHeight
            AddHandler _strip.Layout, AddressOf LayoutStrip
            Controls.Add(_strip)
        End Sub

        Public ReadOnly Property Items As SubItemsCollection
        Public Property KeyTipsFont As Font
        Public Property Style As eDotNetBarStyle
        Public Property TabGroupHeight As Integer
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property SystemText As New RibbonLocalization

        Friend Function Tabs() As List(Of RibbonTabItem)
            Dim list As New List(Of RibbonTabItem)
            For Each item As BaseItem In Items
                If TypeOf item Is RibbonTabItem Then list.Add(DirectCast(item, RibbonTabItem))
            Next
            Return list
        End Function

        Private Sub ItemAdded(ByVal item As BaseItem)
            Dim tab As RibbonTabItem = TryCast(item, RibbonTabItem)
            If tab IsNot Nothing Then tab.Owner = Me
            _strip.Controls.Add(New ItemButton(item, False))
            item.UpdateHost()
            ShowSelectedTab()
        End Sub

        ''' <summary>Selects the first checked visible tab, else the first visible tab, and shows only its panel.</summary>
        Friend Sub ShowSelectedTab()
            Dim selected As RibbonTabItem = Nothing
            For Each tab As RibbonTabItem In Tabs()
                If tab.Checked AndAlso tab.Visible Then
                    selected = tab
                    Exit For
                End If
            Next
            If selected Is Nothing Then
                For Each tab As RibbonTabItem In Tabs()
                    If tab.Visible Then
                        selected = tab
                        Exit For
                    End If
                Next
            End If
            For Each tab As RibbonTabItem In Tabs()
                tab.ShowAsSelected(tab Is selected)
            Next
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' The last control is docked first: keeping the strip last gives it the top before the
            ' panels fill the rest.
            If e.Control IsNot _strip Then _strip.SendToBack()
        End Sub

        ''' <summary>Tabs from the left, the ribbon's own buttons at the right.</summary>
        Private Sub LayoutStrip(ByVal sender As Object, ByVal e As LayoutEventArgs)
            Dim right As Integer = _strip.Width - 2
            For Each item As BaseItem In Items
                If item.Host IsNot Nothing AndAlso item.Visible AndAlso Not TypeOf item Is RibbonTabItem Then right -= item.Host.Width + 1
            Next
            Dim x As Integer = 2
            For Each item As BaseItem In Items
                If item.Host Is Nothing OrElse Not item.Visible Then Continue For
                If TypeOf item Is RibbonTabItem Then
                    item.Host.SetBounds(x, 2, item.Host.Width, StripHeight - 2)
                    x += item.Host.Width + 1
                Else
                    item.Host.SetBounds(right, 2, item.Host.Width, StripHeight - 4)
                    right += item.Host.Width + 1
                End If
            Next
        End Sub
    End Class

End Namespace
