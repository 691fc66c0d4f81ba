' Stand-in for the Visual Basic Power Packs (Microsoft.VisualBasic.PowerPacks), which no registry
' serves: a DataRepeater that shows one copy of its item template per row of its data source, and a
' ShapeContainer that draws LineShapes. Written from Evnelio's main form, with only what it uses.
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Reflection

Namespace Microsoft.VisualBasic.PowerPacks

    Public Class DataRepeaterItem
        Inherits Panel

        Public Property ItemIndex As Integer = -1

        ' Mono can stack the first copy's window under those it creates after it: once every copy's
        ' window exists, sending each to the back in turn restates the template's order.
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            For count As Integer = 1 To Controls.Count
                Controls(0).SendToBack()
            Next
        End Sub
    End Class

    Public Class DataRepeaterItemEventArgs
        Inherits EventArgs

        Public Sub New(ByVal Item As DataRepeaterItem)
            DataRepeaterItem = Item
        End Sub

        Public ReadOnly Property DataRepeaterItem As DataRepeaterItem
    End Class

    Public Class DataRepeaterItemCloneEventArgs
        Inherits EventArgs
    End Class

    Public Class DataRepeaterAddRemoveItemsEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' A scrolling list of items stacked at the template's height, one per row of DataSource. Each
    ''' item holds copies of the template's controls, with their bindings on that item's row and the
    ''' template's event handlers.
    ''' </summary>
    Public Class DataRepeater
        Inherits Panel

        Private ReadOnly template As New DataRepeaterItem
        Private ReadOnly items As New List(Of DataRepeaterItem)
        Private source As Object
        Private rows As IList
        Private current As Integer = -1

        Public Event ItemCloning As EventHandler(Of DataRepeaterItemCloneEventArgs)
        Public Event ItemCloned As EventHandler(Of DataRepeaterItemEventArgs)
        Public Event DrawItem As EventHandler(Of DataRepeaterItemEventArgs)
        Public Event ItemsAdded As EventHandler(Of DataRepeaterAddRemoveItemsEventArgs)
        Public Event UserAddedItems As EventHandler(Of DataRepeaterAddRemoveItemsEventArgs)
        Public Event CurrentItemIndexChanged As EventHandler

        Public Property AllowUserToAddItems As Boolean
        Public Property AllowUserToDeleteItems As Boolean
        Public Property ItemHeaderVisible As Boolean

        Public Sub New()
            AutoScroll = True
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ItemTemplate As DataRepeaterItem
            Get
                Return template
            End Get
        End Property

        Public ReadOnly Property CurrentItemIndex As Integer
            Get
                Return current
            End Get
        End Property

        Public Property DataSource As Object
            Get
                Return source
            End Get
            Set(ByVal value As Object)
                If TypeOf rows Is IBindingList Then RemoveHandler DirectCast(rows, IBindingList).ListChanged, AddressOf List_ListChanged
                source = value
                rows = If(TypeOf value Is IListSource, DirectCast(value, IListSource).GetList(), TryCast(value, IList))
                If TypeOf rows Is IBindingList Then AddHandler DirectCast(rows, IBindingList).ListChanged, AddressOf List_ListChanged
                While items.Count > 0
                    RemoveLastItem()
                End While
                Synchronize()
            End Set
        End Property

        ' A changed row is shown again by its own item: Mono's CurrencyManager passes the change on
        ' to its bindings only while it is editing that row.
        Private Sub List_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If e.ListChangedType <> ListChangedType.ItemChanged Then
                Synchronize()
            ElseIf e.NewIndex >= 0 AndAlso e.NewIndex < items.Count Then
                For Each copy As Control In items(e.NewIndex).Controls
                    For Each binding As Binding In copy.DataBindings
                        binding.ReadValue()
                    Next
                Next
            End If
        End Sub

        ' Adds or removes items at the end until there is one per row, then points each item at its
        ' own row again, since rows added or removed before it move every item's position.
        Private Sub Synchronize()
            Dim count As Integer = If(rows Is Nothing, 0, rows.Count)
            Dim before As Integer = items.Count
            While items.Count > count
                RemoveLastItem()
            End While
            While items.Count < count
                items.Add(CreateItem(items.Count))
            End While
            If items.Count > before Then RaiseEvent ItemsAdded(Me, New DataRepeaterAddRemoveItemsEventArgs())
            For Each item As DataRepeaterItem In items
                item.BindingContext(source).Position = item.ItemIndex
                RaiseEvent DrawItem(Me, New DataRepeaterItemEventArgs(item))
            Next
        End Sub

        Private Sub RemoveLastItem()
            Dim item As DataRepeaterItem = items(items.Count - 1)
            items.RemoveAt(items.Count - 1)
            Controls.Remove(item)
            item.Dispose()
            If current >= items.Count Then SetCurrent(-1)
        End Sub

        Private Function CreateItem(ByVal index As Integer) As DataRepeaterItem
            RaiseEvent ItemCloning(Me, New DataRepeaterItemCloneEventArgs())
            Dim item As New DataRepeaterItem With {.ItemIndex = index, .Size = template.Size, .BindingContext = New BindingContext(),
                .Location = New Point(AutoScrollPosition.X, AutoScrollPosition.Y + index * template.Height)}
            For Each original As Control In template.Controls
                Dim copy As Control = CopyControl(original)
                item.Controls.Add(copy)
                For Each binding As Binding In original.DataBindings
                    copy.DataBindings.Add(binding.PropertyName, binding.DataSource, binding.BindingMemberInfo.BindingMember, binding.FormattingEnabled, binding.DataSourceUpdateMode)
                Next
                AddHandler copy.Enter, Sub() SetCurrent(item.ItemIndex)
            Next
            Controls.Add(item)
            RaiseEvent ItemCloned(Me, New DataRepeaterItemEventArgs(item))
            Return item
        End Function

        ' A control of the same type and name with the properties the designer set (those it would
        ' serialize) and the handlers that others attached to the original's events.
        Private Shared Function CopyControl(ByVal original As Control) As Control
            Dim copy As Control = DirectCast(Activator.CreateInstance(original.GetType()), Control)
            copy.Name = original.Name
            For Each prop As PropertyDescriptor In TypeDescriptor.GetProperties(original)
                If Not prop.IsReadOnly AndAlso prop.IsBrowsable AndAlso prop.SerializationVisibility = DesignerSerializationVisibility.Visible AndAlso prop.ShouldSerializeValue(original) Then
                    prop.SetValue(copy, prop.GetValue(original))
                End If
            Next
            If TypeOf original Is ShapeContainer Then DirectCast(copy, ShapeContainer).Shapes.AddRange(DirectCast(original, ShapeContainer).Shapes)
            ' Controls keep their handlers in the Events list under static keys of their classes.
            Dim eventsProperty As PropertyInfo = GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim originalEvents As EventHandlerList = DirectCast(eventsProperty.GetValue(original, Nothing), EventHandlerList)
            Dim copyEvents As EventHandlerList = DirectCast(eventsProperty.GetValue(copy, Nothing), EventHandlerList)
            Dim type As Type = original.GetType()
            While type IsNot Nothing
                For Each field As FieldInfo In type.GetFields(BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
                    Dim key As Object = If(field.FieldType Is GetType(Object), field.GetValue(Nothing), Nothing)
                    Dim handlers As [Delegate] = If(key Is Nothing, Nothing, originalEvents(key))
                    If handlers IsNot Nothing Then
                        For Each handler As [Delegate] In handlers.GetInvocationList()
                            If handler.Target IsNot original Then copyEvents.AddHandler(key, handler)
                        Next
                    End If
                Next
                type = type.BaseType
            End While
            Return copy
        End Function

        Private Sub SetCurrent(ByVal index As Integer)
            If current = index Then Return
            current = index
            RaiseEvent CurrentItemIndexChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public MustInherit Class Shape
        Public Property Name As String
        Public Property BorderColor As Color = SystemColors.WindowText

        Friend MustOverride Sub Draw(ByVal graphics As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape

        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Draw(ByVal graphics As Graphics)
            Using pen As New Pen(BorderColor)
                graphics.DrawLine(pen, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' A control that draws its shapes on itself.
    ''' </summary>
    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As New List(Of Shape)

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each item As Shape In Shapes
                item.Draw(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
