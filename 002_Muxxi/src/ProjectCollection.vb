' Keeps Data.Project items in a typed CollectionBase list and asks the owner control to repaint
' after every change made through Item, Add, Insert, Remove or Clear. Lookups such as IndexOf and
' Contains leave the owner alone. Within the assembly, OnMouseDown relays mouse events to
' subscribers, and OnCloseButtonClick removes the project passed as sender.
Option Strict On


Public Class ProjectCollection
	Inherits CollectionBase

	Dim m_owner As Control

	Public Sub New(ByVal Owner As Control)
		m_owner = Owner
	End Sub

#Region "Properties"
	Default Public Property Item(ByVal Index As Integer) As Data.Project
		Get
			Return CType(List.Item(Index), Data.Project)
		End Get
		Set(ByVal Value As Data.Project)
			List.Item(Index) = Value
			m_owner.Invalidate()
		End Set
	End Property
#End Region

#Region "Methods"
	Public Function Add(ByVal Item As Data.Project) As Integer
		Dim result As Integer = List.Add(Item)
		m_owner.Invalidate()
		Return result
	End Function
	Public Function IndexOf(ByVal Project As Data.Project) As Integer
		Return List.IndexOf(Project)
	End Function
	Public Sub Insert(ByVal Index As Integer, ByVal Project As Data.Project)
		List.Insert(Index, Project)
		m_owner.Invalidate()
	End Sub
	Public Sub Remove(ByVal Project As Data.Project)
		List.Remove(Project)
		m_owner.Invalidate()
	End Sub
	Public Function Contains(ByVal Project As Data.Project) As Boolean
		Return List.Contains(Project)
	End Function
	''' <summary>
	''' Uses Overloads rather than Overrides because CollectionBase.Clear cannot be overridden;
	''' MyBase.Clear still empties the list before the repaint request.
	''' </summary>
	Public Overloads Sub Clear()
		MyBase.Clear()
		m_owner.Invalidate()
	End Sub
#End Region

#Region "MouseDown"
	Public Event MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
	Protected Friend Sub OnMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
		RaiseEvent MouseDown(sender, e)
	End Sub
#End Region

#Region "CloseButtonClick"
	Protected Friend Sub OnCloseButtonClick(ByVal sender As Object)
		' A sender that is not a Data.Project is ignored.
		If TypeOf sender Is Data.Project Then
			Remove(CType(sender, Data.Project))
			m_owner.Invalidate()
		End If
	End Sub
#End Region

End Class
