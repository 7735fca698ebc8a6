''' <summary>
''' Maps property names to the controls that edit them and looks them up in either direction.
''' PropertyControl holds one pair, and PropertyControls keeps the pairs in a list that is filled
''' through Add or replaced through Items.
''' </summary>
Public Class PropertyControl
    Public Property PropertyName() As String
    Public Property Control() As Control

    Public Sub New(ByVal propertyName As String, ByVal control As Control)

        Me.PropertyName = propertyName
        Me.Control = control

    End Sub

End Class

Public Class PropertyControls

#Region " Private Members "

    Private _propertyControls As List(Of PropertyControl)

#End Region

    Public Sub New()

        _propertyControls = New List(Of PropertyControl)

    End Sub

    Public Sub Add(ByVal propertyName As String, ByVal control As Control)

        _propertyControls.Add(New PropertyControl(propertyName, control))

    End Sub

    Public Property Items() As List(Of PropertyControl)
        Get
            Return _propertyControls
        End Get
        Set(ByVal value As List(Of PropertyControl))
            _propertyControls = value
        End Set
    End Property

    Public Function GetControl(ByVal propertyName As String) As Control

        ' SingleOrDefault returns Nothing when no name matches but throws if the same name was
        ' added twice, and the comparison is case-sensitive.
        Dim item As PropertyControl = _propertyControls.SingleOrDefault(Function(x) x.PropertyName.Equals(propertyName))

        If item Is Nothing Then
            Return Nothing
        Else
            Return item.Control
        End If

    End Function

    Public Function GetPropertyName(ByVal control As Control) As String

        ' Matches on the control's Name rather than the instance, so different controls that share
        ' a name make SingleOrDefault throw.
        Dim item As PropertyControl = _propertyControls.SingleOrDefault(Function(x) x.Control.Name = control.Name)

        If Not item Is Nothing Then
            Return item.PropertyName
        Else
            Return ""
        End If

    End Function


End Class
