' Stand-in for the DevExpress WinForms controls the form uses, on plain Windows Forms: the editors,
' the layout control, the splash screen manager and its wait form, with only the members the form uses.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraLayout.Utils

Namespace DevExpress.Utils
    Public Enum DefaultBoolean
        [Default]
        [True]
        [False]
    End Enum
End Namespace

Namespace DevExpress.XtraEditors
    ''' <summary>An editor's properties; the designer brackets them with BeginInit/EndInit.</summary>
    Public Class RepositoryItem
        Implements ISupportInitialize

        Private ReadOnly Editor As Control

        Friend Sub New(Editor As Control)
            Me.Editor = Editor
        End Sub

        Public Property Caption As String
            Get
                Return Editor.Text
            End Get
            Set(value As String)
                Editor.Text = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox

        Public Event EditValueChanged As EventHandler
        Public ReadOnly Property Properties As New RepositoryItem(Me)
        Public Property StyleController As Object

        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = CStr(value)
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent EditValueChanged(Me, e)
        End Sub
    End Class

    Public Class CheckEdit
        Inherits CheckBox

        Public ReadOnly Property Properties As New RepositoryItem(Me)
        Public Property StyleController As Object
    End Class

    Public Class SimpleButton
        Inherits Button

        Public ReadOnly Property ImageOptions As New ImageOptions(Me)
        Public Property StyleController As Object
    End Class

    Public Class ImageOptions
        Private ReadOnly Boton As ButtonBase

        Friend Sub New(Boton As ButtonBase)
            Me.Boton = Boton
        End Sub

        Public Property Image As Image
            Get
                Return Boton.Image
            End Get
            Set(value As Image)
                Boton.Image = value
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraLayout.Utils
    Public Enum LayoutVisibility
        Always
        Never
    End Enum
End Namespace

Namespace DevExpress.XtraLayout
    Public Enum TextAlignModeItem
        AutoSize
    End Enum

    Public MustInherit Class BaseLayoutItem
        Implements ISupportInitialize

        Public Property Name As String
        Public Property Text As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property TextSize As Size
        Public Property TextVisible As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LayoutControlItem
        Inherits BaseLayoutItem

        Public Property Control As Control
        Public Property TextAlignMode As TextAlignModeItem
        Public Property TextToControlDistance As Integer = 5
    End Class

    Public Class EmptySpaceItem
        Inherits BaseLayoutItem

        Public Property AllowHotTrack As Boolean
        Public Event DoubleClick As EventHandler

        Friend Sub OnDoubleClick()
            RaiseEvent DoubleClick(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class LayoutControlGroup
        Inherits BaseLayoutItem

        Private Visible As LayoutVisibility
        Friend Dueno As LayoutControl
        Public ReadOnly Property Items As New List(Of BaseLayoutItem)
        Public Property GroupBordersVisible As Boolean = True
        Public Property EnableIndentsWithoutBorders As DefaultBoolean

        ''' <summary>A page set to Never has no tab; setting it back shows its tab.</summary>
        Public Property Visibility As LayoutVisibility
            Get
                Return Visible
            End Get
            Set(value As LayoutVisibility)
                Visible = value
                If Dueno IsNot Nothing Then Dueno.MuestraPestanas()
            End Set
        End Property
    End Class

    Public Class TabbedControlGroup
        Inherits BaseLayoutItem

        Public ReadOnly Property TabPages As New List(Of BaseLayoutItem)
        ''' <summary>
        ''' Read only once, in LayoutControl.EndInit, to pick the open tab. Setting it later, or
        ''' setting SelectedTabPageIndex at all, switches nothing here, unlike DevExpress, where
        ''' both select the page.
        ''' </summary>
        Public Property SelectedTabPage As LayoutControlGroup
        Public Property SelectedTabPageIndex As Integer
    End Class

    ''' <summary>Shows the root's tabbed group as tabs, each item's control and caption at the item's place.</summary>
    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly Pestanas As New TabControl With {.Dock = DockStyle.Fill}
        Private ReadOnly Paginas As New Dictionary(Of LayoutControlGroup, TabPage)
        Public Property Root As LayoutControlGroup

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ' Only tabbed groups directly under Root are shown, and within their pages only
            ' LayoutControlItems are placed; DevExpress lays out every item of the tree.
            For Each Grupo As TabbedControlGroup In Root.Items.OfType(Of TabbedControlGroup)()
                For Each Pagina As LayoutControlGroup In Grupo.TabPages
                    Dim Hoja As New TabPage(Pagina.Text)
                    For Each Item As LayoutControlItem In Pagina.Items.OfType(Of LayoutControlItem)()
                        Coloca(Item, Hoja)
                    Next
                    AddHandler Hoja.MouseDoubleClick,
                        Sub(sender, e)
                            For Each Vacio As EmptySpaceItem In Pagina.Items.OfType(Of EmptySpaceItem)()
                                If New Rectangle(Vacio.Location, Vacio.Size).Contains(e.Location) Then Vacio.OnDoubleClick()
                            Next
                        End Sub
                    Pagina.Dueno = Me
                    Paginas.Add(Pagina, Hoja)
                Next
                Controls.Add(Pestanas)
                MuestraPestanas()
                If Grupo.SelectedTabPage IsNot Nothing Then Pestanas.SelectedTab = Paginas(Grupo.SelectedTabPage)
            Next
        End Sub

        ''' <summary>The caption takes the TextSize width (or what its text needs) on the control's left.</summary>
        Private Sub Coloca(Item As LayoutControlItem, Hoja As TabPage)
            Dim Margen As Integer = 0
            If Item.TextVisible Then
                Dim Ancho As Integer = Math.Max(Item.TextSize.Width, TextRenderer.MeasureText(Item.Text, Font).Width)
                Hoja.Controls.Add(New Label With {.Text = Item.Text, .Bounds = New Rectangle(Item.Location.X + 2, Item.Location.Y + 4, Ancho, Item.Size.Height - 4)})
                Margen = Ancho + Item.TextToControlDistance
            End If
            Item.Control.Bounds = New Rectangle(Item.Location.X + 2 + Margen, Item.Location.Y + 2, Item.Size.Width - 4 - Margen, Item.Size.Height - 4)
            Hoja.Controls.Add(Item.Control)
        End Sub

        Friend Sub MuestraPestanas()
            For Each Par As KeyValuePair(Of LayoutControlGroup, TabPage) In Paginas
                Dim Visible As Boolean = Par.Key.Visibility <> LayoutVisibility.Never
                ' A page made visible again is appended after the tabs already shown, so it can
                ' move to the end, whereas DevExpress keeps it at its place in TabPages.
                If Visible AndAlso Not Pestanas.TabPages.Contains(Par.Value) Then Pestanas.TabPages.Add(Par.Value)
                If Not Visible Then Pestanas.TabPages.Remove(Par.Value)
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraWaitForm
    ''' <summary>A small form that tells the user to wait.</summary>
    Public Class WaitForm
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            Size = New Size(220, 60)
            Controls.Add(New Label With {.Text = "Espere por favor...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraSplashScreen
    ''' <summary>Shows one wait form at a time over its parent, without blocking.</summary>
    Public Class SplashScreenManager
        Private Shared Abierta As Form

        ''' <summary>
        ''' The fade flags are ignored, and the form is shown non-modally on the calling thread,
        ''' owned by parentForm; DevExpress shows its wait form on a thread of its own.
        ''' </summary>
        Public Shared Sub ShowForm(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean, throwExceptionIfAlreadyOpened As Boolean)
            If Abierta IsNot Nothing Then
                If throwExceptionIfAlreadyOpened Then Throw New InvalidOperationException("The splash form is already open.")
                Return
            End If
            Abierta = CType(Activator.CreateInstance(splashFormType), Form)
            Abierta.Show(parentForm)
        End Sub

        Public Shared Sub CloseForm(throwExceptionIfAlreadyClosed As Boolean)
            If Abierta Is Nothing Then
                If throwExceptionIfAlreadyClosed Then Throw New InvalidOperationException("No splash form is open.")
                Return
            End If
            Abierta.Close()
            Abierta = Nothing
        End Sub
    End Class
End Namespace
