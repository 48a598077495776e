' Stand-in for the ObjectListView library (BrightIdeasSoftware), which no registry serves. An ObjectListView over
' the WinForms ListView: it shows model objects by their columns' AspectName, binds the check boxes through
' CheckedAspectName or CheckStateGetter/Putter, asks ImageGetter for row images, builds groups, raises FormatRow
' and refreshes a row when its model raises PropertyChanged. Renderers and overlays only hold their settings.
Imports System.ComponentModel
Imports System.Reflection

Namespace BrightIdeasSoftware

    Public Delegate Function ImageGetterDelegate(rowObject As Object) As Object
    Public Delegate Function CheckStateGetterDelegate(rowObject As Object) As CheckState
    Public Delegate Function CheckStatePutterDelegate(rowObject As Object, newValue As CheckState) As CheckState

    Public Class OLVColumn
        Inherits ColumnHeader

        Public Property AspectName As String
        Public Property Groupable As Boolean = True
        Public Property HeaderImageKey As String
        Public Property HeaderTextAlign As HorizontalAlignment
        Public Property IsEditable As Boolean = True
        Public Property Renderer As Object
        Public Property Sortable As Boolean = True
        Public Property Searchable As Boolean = True
        Public Property UseFiltering As Boolean = True
        Public Property FillsFreeSpace As Boolean
        Public Property MaximumWidth As Integer = -1
        Public Property IsVisible As Boolean = True
        Public Property ShowTextInHeader As Boolean = True
        Public Property CellPadding As Rectangle?
        Public Property ImageGetter As ImageGetterDelegate

        Public Function GetValue(rowObject As Object) As Object
            ' GetValue here reads only a public property named exactly AspectName, so a dotted
            ' name, a field or a method gives Nothing. The library's OLVColumn resolves such
            ' aspect names through its munger and also honours an AspectGetter.
            If rowObject Is Nothing OrElse String.IsNullOrEmpty(AspectName) Then Return Nothing
            Dim prop As PropertyInfo = rowObject.GetType.GetProperty(AspectName)
            Return If(prop Is Nothing, Nothing, prop.GetValue(rowObject, Nothing))
        End Function

        Public Function GetStringValue(rowObject As Object) As String
            Dim value As Object = GetValue(rowObject)
            ' Here an ImageRenderer column shows no text and a BarRenderer column appends " %".
            ' The library's GetStringValue formats the aspect value without looking at the
            ' renderer.
            If value Is Nothing OrElse TypeOf Renderer Is ImageRenderer Then Return String.Empty
            If TypeOf Renderer Is BarRenderer Then Return value.ToString & " %"
            Return value.ToString
        End Function
    End Class

    Public Class ImageRenderer
        Inherits Component
        Public Property ImageList As ImageList
    End Class

    Public Class BarRenderer
        Inherits Component
        Public Property UseGdiTextRendering As Boolean
    End Class

    Public Class TextOverlay
        Public Property Text As String
        Public Property Alignment As ContentAlignment = ContentAlignment.BottomRight
        Public Property TextColor As Color = Color.DarkBlue
    End Class

    Public Class ImageOverlay
        Public Property Image As Image
        Public Property Alignment As ContentAlignment = ContentAlignment.BottomRight
    End Class

    Public Class OLVListItem
        Inherits ListViewItem

        Public Sub New(rowObject As Object)
            Me.RowObject = rowObject
        End Sub

        Public Property RowObject As Object
    End Class

    Public Class OLVGroup
        Public Sub New(key As Object)
            Me.Key = key
            Header = If(key, String.Empty).ToString
        End Sub

        Public Property Key As Object
        Public Property Header As String
        Public Property TitleImage As Object
        Public Property Task As String
        Public Property Collapsed As Boolean
        Public Property Contents As New ArrayList
        Public Property Items As New List(Of OLVListItem)
    End Class

    Public Class FormatRowEventArgs
        Inherits EventArgs
        Public Property Model As Object
        Public Property Item As OLVListItem
    End Class

    Public Class CreateGroupsEventArgs
        Inherits EventArgs
        Public Property Groups As List(Of OLVGroup)
    End Class

    Public Class GroupTaskClickedEventArgs
        Inherits EventArgs
        Public Property Group As OLVGroup
    End Class

    Public Class ObjectListView
        Inherits ListView
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Enum ColumnSelectBehaviour
            None
            InlineMenu
            Submenu
            ModelDialog
        End Enum

        Private ReadOnly _objects As New ArrayList
        Private ReadOnly _items As New Dictionary(Of Object, OLVListItem)
        Private _building As Boolean
        Private _show_groups As Boolean = True

        Public Event FormatRow As EventHandler(Of FormatRowEventArgs)
        Public Event AboutToCreateGroups As EventHandler(Of CreateGroupsEventArgs)
        Public Event GroupTaskClicked As EventHandler(Of GroupTaskClickedEventArgs)

        Public Property AllColumns As New List(Of OLVColumn)
        Public Property OverlayText As New TextOverlay
        Public Property OverlayImage As New ImageOverlay
        Public Property CheckedAspectName As String
        Public Property CheckStateGetter As CheckStateGetterDelegate
        Public Property CheckStatePutter As CheckStatePutterDelegate
        Public Property GroupImageList As ImageList
        Public Property SelectColumnsOnRightClick As Boolean
        Public Property SelectColumnsOnRightClickBehaviour As ColumnSelectBehaviour
        Public Property ShowFilterMenuOnRightClick As Boolean
        Public Property ShowImagesOnSubItems As Boolean
        Public Property ShowItemCountOnGroups As Boolean
        Public Property ShowSortIndicators As Boolean
        Public Property UseHotItem As Boolean
        Public Property UseNotifyPropertyChanged As Boolean
        Public Property UseTranslucentHotItem As Boolean
        Public Property UseTranslucentSelection As Boolean
        Public Property HeaderUsesThemes As Boolean
        Public Property EmptyListMsg As String
        Public Property AlwaysGroupByColumn As OLVColumn
        Public Property OLVGroups As New List(Of OLVGroup)
        Public Property HotRowIndex As Integer = -1
        ' The stand-in keeps its rows in the plain list and draws nothing itself.
        Public Shadows Property VirtualMode As Boolean
        Public Shadows Property OwnerDraw As Boolean
        ' The check boxes are the list's own, not images of the state image list.
        Public Shadows Property StateImageList As ImageList

        Public Shadows Property ShowGroups As Boolean
            Get
                Return _show_groups
            End Get
            Set(value As Boolean)
                _show_groups = value
                BuildList()
            End Set
        End Property

        Public Property Objects As IList
            Get
                Return _objects
            End Get
            Set(value As IList)
                SetObjects(value)
            End Set
        End Property

        Public Sub SetObjects(collection As IEnumerable)
            For Each model In _objects
                Unwatch(model)
            Next
            _objects.Clear()
            AddObjects(collection)
        End Sub

        Public Sub AddObjects(collection As IEnumerable)
            If collection IsNot Nothing Then
                For Each model In collection
                    _objects.Add(model)
                    If UseNotifyPropertyChanged AndAlso TypeOf model Is INotifyPropertyChanged Then
                        AddHandler DirectCast(model, INotifyPropertyChanged).PropertyChanged, AddressOf Model_PropertyChanged
                    End If
                Next
            End If
            BuildList()
        End Sub

        Public Sub RemoveObjects(collection As IEnumerable)
            For Each model In collection.Cast(Of Object).ToList
                Unwatch(model)
                _objects.Remove(model)
            Next
            BuildList()
        End Sub

        Public Sub ClearObjects()
            SetObjects(Nothing)
        End Sub

        Private Sub Unwatch(model As Object)
            If TypeOf model Is INotifyPropertyChanged Then
                RemoveHandler DirectCast(model, INotifyPropertyChanged).PropertyChanged, AddressOf Model_PropertyChanged
            End If
        End Sub

        Private Sub Model_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)
            If InvokeRequired Then
                If IsHandleCreated Then BeginInvoke(New Action(Of Object)(AddressOf RefreshObject), sender)
            Else
                RefreshObject(sender)
            End If
        End Sub

        Public Function GetItemCount() As Integer
            Return _objects.Count
        End Function

        Public Function IndexOf(model As Object) As Integer
            Return _objects.IndexOf(model)
        End Function

        Public Function GetModelObject(index As Integer) As Object
            Return _objects(index)
        End Function

        Public ReadOnly Property SelectedObject As Object
            Get
                Return If(SelectedItems.Count = 0, Nothing, DirectCast(SelectedItems(0), OLVListItem).RowObject)
            End Get
        End Property

        Public ReadOnly Property SelectedObjects As IList
            Get
                Return SelectedItems.Cast(Of OLVListItem).Select(Function(i) i.RowObject).ToList
            End Get
        End Property

        Public ReadOnly Property CheckedObjects As IList
            Get
                Return _objects.Cast(Of Object).Where(Function(m) GetCheckState(m) = CheckState.Checked).ToList
            End Get
        End Property

        Public Sub CheckObject(model As Object)
            SetCheck(model, CheckState.Checked)
        End Sub

        Public Sub UncheckObject(model As Object)
            SetCheck(model, CheckState.Unchecked)
        End Sub

        Private Sub SetCheck(model As Object, value As CheckState)
            If _items.ContainsKey(model) AndAlso _items(model).ListView IsNot Nothing Then
                _items(model).Checked = (value = CheckState.Checked)
            Else
                PutCheckState(model, value)
            End If
        End Sub

        Private Function GetCheckState(model As Object) As CheckState
            If CheckStateGetter IsNot Nothing Then Return CheckStateGetter(model)
            If String.IsNullOrEmpty(CheckedAspectName) Then Return CheckState.Unchecked
            Dim value As Object = model.GetType.GetProperty(CheckedAspectName).GetValue(model, Nothing)
            If TypeOf value Is Boolean Then Return If(CBool(value), CheckState.Checked, CheckState.Unchecked)
            Return CType(value, CheckState)
        End Function

        Private Function PutCheckState(model As Object, value As CheckState) As CheckState
            If CheckStatePutter IsNot Nothing Then Return CheckStatePutter(model, value)
            If Not String.IsNullOrEmpty(CheckedAspectName) Then
                Dim prop As PropertyInfo = model.GetType.GetProperty(CheckedAspectName)
                prop.SetValue(model, If(prop.PropertyType Is GetType(Boolean), CObj(value = CheckState.Checked), CObj(value)), Nothing)
            End If
            Return value
        End Function

        Protected Overrides Sub OnItemCheck(e As ItemCheckEventArgs)
            If Not _building Then
                Dim item As OLVListItem = DirectCast(Items(e.Index), OLVListItem)
                e.NewValue = PutCheckState(item.RowObject, e.NewValue)
            End If
            MyBase.OnItemCheck(e)
        End Sub

        Public Sub RefreshObjects(models As IEnumerable)
            For Each model In models
                RefreshObject(model)
            Next
        End Sub

        Public Sub RefreshObject(model As Object)
            If model IsNot Nothing AndAlso _items.ContainsKey(model) Then FillItem(_items(model))
        End Sub

        Private Sub FillItem(item As OLVListItem)
            Dim model As Object = item.RowObject
            Dim wasBuilding As Boolean = _building
            _building = True
            Try
                For i As Integer = 0 To Columns.Count - 1
                    Dim column As OLVColumn = TryCast(Columns(i), OLVColumn)
                    Dim text As String = If(column Is Nothing, String.Empty, column.GetStringValue(model))
                    If i = 0 Then
                        item.Text = text
                    ElseIf item.SubItems.Count > i Then
                        item.SubItems(i).Text = text
                    Else
                        item.SubItems.Add(text)
                    End If
                    If i = 0 AndAlso column IsNot Nothing Then
                        Dim image As Object = If(column.ImageGetter IsNot Nothing, column.ImageGetter(model), If(TypeOf column.Renderer Is ImageRenderer, column.GetValue(model), Nothing))
                        If TypeOf image Is Integer Then
                            item.ImageIndex = CInt(image)
                        ElseIf TypeOf image Is String Then
                            item.ImageKey = CStr(image)
                        End If
                    End If
                Next
                If CheckBoxes Then item.Checked = (GetCheckState(model) = CheckState.Checked)
                RaiseEvent FormatRow(Me, New FormatRowEventArgs With {.Model = model, .Item = item})
            Finally
                _building = wasBuilding
            End Try
        End Sub

        ''' <summary>Builds the rows again, in groups by AlwaysGroupByColumn when ShowGroups is set.</summary>
        Public Sub BuildList()
            _building = True
            BeginUpdate()
            Try
                Items.Clear()
                Groups.Clear()
                _items.Clear()
                For Each column In Columns.OfType(Of OLVColumn)
                    If TypeOf column.Renderer Is ImageRenderer AndAlso SmallImageList Is Nothing Then SmallImageList = DirectCast(column.Renderer, ImageRenderer).ImageList
                Next
                Dim collapsed As New HashSet(Of Object)(OLVGroups.Where(Function(g) g.Collapsed).Select(Function(g) g.Key))
                OLVGroups = New List(Of OLVGroup)
                For Each model In _objects
                    _items(model) = New OLVListItem(model)
                Next
                If _show_groups AndAlso AlwaysGroupByColumn IsNot Nothing Then
                    Dim byKey As New SortedDictionary(Of Object, OLVGroup)
                    For Each model In _objects
                        Dim key As Object = If(AlwaysGroupByColumn.GetValue(model), String.Empty)
                        If Not byKey.ContainsKey(key) Then byKey(key) = New OLVGroup(key) With {.Collapsed = collapsed.Contains(key)}
                        byKey(key).Contents.Add(model)
                        byKey(key).Items.Add(_items(model))
                    Next
                    OLVGroups = byKey.Values.ToList
                    RaiseEvent AboutToCreateGroups(Me, New CreateGroupsEventArgs With {.Groups = OLVGroups})
                    MyBase.ShowGroups = True
                    For Each group In OLVGroups
                        Dim header As String = group.Header & If(ShowItemCountOnGroups, " (" & group.Items.Count & ")", "") & If(String.IsNullOrEmpty(group.Task), "", "   [" & group.Task & "]")
                        Dim lvGroup As New ListViewGroup(header) With {.Tag = group}
                        Groups.Add(lvGroup)
                        ' Rows of a collapsed group are left out of Items here, so they are not in
                        ' the ListView at all. In the library a collapsed group keeps its rows,
                        ' and the native group only hides them.
                        If Not group.Collapsed Then
                            For Each item In group.Items
                                item.Group = lvGroup
                                Items.Add(item)
                            Next
                        End If
                    Next
                Else
                    MyBase.ShowGroups = False
                    Items.AddRange(_items.Values.ToArray)
                End If
                For Each item As OLVListItem In Items
                    FillItem(item)
                Next
            Finally
                EndUpdate()
                _building = False
            End Try
        End Sub

        Public Sub CollapseAll()
            SetCollapsed(True)
        End Sub

        Public Sub ExpandAll()
            SetCollapsed(False)
        End Sub

        Private Sub SetCollapsed(value As Boolean)
            For Each group In OLVGroups
                group.Collapsed = value
            Next
            BuildList()
        End Sub

        ''' <summary>A click on a group's header (the band just above its first row) is that group's task.</summary>
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If GetItemAt(e.X, e.Y) IsNot Nothing Then Return
            For Each group In OLVGroups.Where(Function(g) g.Items.Count > 0 AndAlso g.Items(0).ListView Is Me)
                Dim top As Integer = group.Items(0).Bounds.Top
                ' A click counts as the group's task when it lands within two font heights plus 8
                ' pixels above the group's first row. With a 13-pixel font and the first row at y
                ' 100, that band is y 66 to 99. The library instead raises GroupTaskClicked from
                ' the native group header's task link.
                If e.Y < top AndAlso e.Y >= top - 2 * Font.Height - 8 Then OnGroupTaskClicked(group)
            Next
        End Sub

        Public Sub OnGroupTaskClicked(group As OLVGroup)
            RaiseEvent GroupTaskClicked(Me, New GroupTaskClickedEventArgs With {.Group = group})
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim item As ListViewItem = GetItemAt(e.X, e.Y)
            HotRowIndex = If(item Is Nothing, -1, _objects.IndexOf(DirectCast(item, OLVListItem).RowObject))
        End Sub
    End Class

    Public Class FastObjectListView
        Inherits ObjectListView
    End Class

End Namespace
