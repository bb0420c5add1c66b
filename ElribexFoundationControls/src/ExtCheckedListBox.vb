' Exposes the check states of a CheckedListBox as one Integer bit mask, where item i maps to the
' bit with value 1 << i. Setting Value stores the mask and checks or unchecks each item from it.
' Reading Value recomputes the item bits from the current check marks and leaves higher bits as
' they were. DataSource and DisplayMember are redeclared only to attach designer attributes, and
' their storage stays in the base class.
Namespace Elribex.Foundation.Controls
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.CheckedListBox))> _
Public Class ExtCheckedListBox

#Region " Private Variables "

    ''' <summary>
    ''' Last mask written or read. Bits above the item count are never touched by the loops, so they
    ''' survive both directions unchanged.
    ''' </summary>
    Private _value As Integer

#End Region

#Region " New "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

#End Region


#Region " Properties "

    ''' <summary>
    ''' Marked bindable so the mask can be data-bound to an Integer field.
    ''' </summary>
    <System.ComponentModel.Bindable(True)> _
    <System.ComponentModel.Browsable(True)> _
    Public Property Value() As Integer
        Get
            Try
                ' Item 0 maps to 1, item 1 to 2 and item 2 to 4. Three items with the first and
                ' third checked read back as 5, whatever the stored value held for those bits.
                Dim MemberStatus = 1
                Dim i As Integer
                For i = 0 To Me.Items.Count - 1
                    If Me.GetItemChecked(i) Then
                        _value = _value Or MemberStatus
                    Else
                        If (_value And MemberStatus) <> 0 Then
                            ' Subtracting only runs when the bit is known to be set, so it clears
                            ' that bit without disturbing the others.
                            _value -= MemberStatus
                        End If
                    End If
                    ' MemberStatus is an Integer. The shift reaches the sign bit at item 31 and
                    ' becomes 0 beyond it, without leaving Integer range.
                    MemberStatus = MemberStatus << 1
                Next
            Catch ex As System.ArgumentException
                Throw ex
            Catch ex As Exception
                Throw ex
            End Try
            Return _value
        End Get
        Set(ByVal Value As Integer)
            ' The whole value is stored before the loop, so bits for items that do not exist yet
            ' are kept and returned by the getter.
            _value = Value
            Try
                Dim MemberStatus = 1
                Dim i As Integer
                'loop though all the items the listbox
                For i = 0 To Me.Items.Count - 1
                    If (_value And MemberStatus) <> 0 Then
                        Me.SetItemCheckState(i, CheckState.Checked)
                    Else
                        Me.SetItemCheckState(i, CheckState.Unchecked)
                    End If
                    MemberStatus = MemberStatus << 1
                Next
            Catch ex As System.ArgumentException
                Throw ex
            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property


    ''' <summary>
    ''' The Overloads redeclaration adds attributes that show the property in the designer's
    ''' data-binding editors. Get and Set pass straight through to the base class.
    ''' </summary>
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All)> _
    <System.ComponentModel.AttributeProvider(GetType(System.ComponentModel.IListSource))> _
    <System.ComponentModel.Browsable(True)> _
    Public Overloads Property DataSource() As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal Value As Object)
            MyBase.DataSource = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.TypeConverter("System.Windows.Forms.Design.DataMemberFieldConverter, System.Design, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")> _
    <System.ComponentModel.Editor("System.Windows.Forms.Design.DataMemberFieldEditor, System.Design, Version=2.0.0.0, " & "Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.Browsable(True)> _
    Public Overloads Property DisplayMember() As String
        Get
            Return MyBase.DisplayMember
        End Get
        Set(ByVal Value As String)
            MyBase.DisplayMember = Value
        End Set
    End Property

#End Region

End Class
End Namespace
