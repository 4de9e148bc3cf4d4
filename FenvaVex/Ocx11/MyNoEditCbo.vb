''' <summary>
''' A drop-down list the user can only pick from. Each item keeps its data beside its text
''' (as a CboItem); ItemData reads the data of the chosen item and picks the item with given data.
''' </summary>
Public Class MyNoEditCbo
    Inherits ComboBox

    Private m_eFontSize As MetroFramework.MetroComboBoxSize = MetroFramework.MetroComboBoxSize.Medium

    Public Sub New()
        Me.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>Adds <paramref name="text"/> (the data itself when empty) with <paramref name="itemData"/>.</summary>
    ''' <param name="allowDuplicate">False: an item whose text is already there is not added again.</param>
    Public Sub AddItem(ByVal itemData As Object, Optional ByVal text As String = "", Optional ByVal allowDuplicate As Boolean = True)
        If String.IsNullOrEmpty(text) Then text = CStr(itemData)
        If Not allowDuplicate AndAlso FindStringExact(text) >= 0 Then Return
        Items.Add(New CboItem(text, itemData))
    End Sub

    ''' <summary>Adds the columns of a two-row array: row 0 the data, row 1 the text.</summary>
    Public Sub AddRange(ByVal values As Object)
        Dim arr As Array = DirectCast(values, Array)
        For i As Integer = arr.GetLowerBound(1) To arr.GetUpperBound(1)
            AddItem(arr.GetValue(arr.GetLowerBound(0), i), CStr(arr.GetValue(arr.GetLowerBound(0) + 1, i)))
        Next
    End Sub

    Public Sub Clear()
        Items.Clear()
    End Sub

    Public Sub RemoveIndex(ByVal index As Integer)
        If index >= 0 AndAlso index < Items.Count Then Items.RemoveAt(index)
    End Sub

    ''' <summary>The data of the chosen item (Nothing when none is chosen); setting it picks the item holding that data.</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ItemData As Object
        Get
            If SelectedIndex < 0 Then Return Nothing
            Dim ci As CboItem = TryCast(SelectedItem, CboItem)
            Return If(ci IsNot Nothing, ci.Item, SelectedItem)
        End Get
        Set(value As Object)
            For i As Integer = 0 To Items.Count - 1
                Dim ci As CboItem = TryCast(Items(i), CboItem)
                Dim data As Object = If(ci IsNot Nothing, ci.Item, Items(i))
                If value IsNot Nothing AndAlso data IsNot Nothing AndAlso CStr(data) = CStr(value) Then
                    SelectedIndex = i
                    Return
                End If
            Next
            SelectedIndex = -1
        End Set
    End Property

    Public Property UseSelectable As Boolean
        Get
            Return GetStyle(ControlStyles.Selectable)
        End Get
        Set(value As Boolean)
            SetStyle(ControlStyles.Selectable, value)
        End Set
    End Property

    Public Property FontSize As MetroFramework.MetroComboBoxSize
        Get
            Return m_eFontSize
        End Get
        Set(value As MetroFramework.MetroComboBoxSize)
            m_eFontSize = value
            Me.Font = New Font(Me.Font.FontFamily, If(value = MetroFramework.MetroComboBoxSize.Small, 9.0F, 10.5F))
        End Set
    End Property

    ''' <summary>Set by a designer; the list draws as usual.</summary>
    Public Property DisplayFocus As Boolean
End Class

''' <summary>The same list as MyNoEditCbo, whose text can also be typed.</summary>
Public Class MyCbo
    Inherits MyNoEditCbo

    Public Sub New()
        Me.DropDownStyle = ComboBoxStyle.DropDown
    End Sub
End Class
